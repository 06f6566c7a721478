' Copies edits from this form's combo boxes and checked list boxes into the shared
' _dendroStructure, then asks for a redraw through StartBackgroundWork. Each handler casts the
' sender and finds the control by comparing its Name with known controls, so one handler can serve
' many controls. The two combo handlers do nothing until _isInitialized is set, while the
' item-check handler instead returns when _layoutHeight equals 1. Changes to grid-line text also
' rebuild the extra lines and the legend labels before the redraw, and checked-list changes also
' enable or disable a related panel or menu.
#Region "Imports statements"
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Reporting
#End Region
Namespace ZENDEZO
Partial Public NotInheritable Class DblDendroFrm
    Inherits System.Windows.Forms.Form
#Region "Variable Declarations"
#End Region
#Region "Internal routines"
#Region "Properties Routines"
    ''' <summary>
    ''' Writes the sender's current text into the matching field of _dendroStructure, then starts
    ''' background work. Text set while _isInitialized is False is not copied into the structure.
    ''' </summary>
    Private Sub OnComboBoxTextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If Not _isInitialized Then Exit Sub
        With CType(eventSender, ComboBox)
            ' Controls are matched by Name at run time, so two controls sharing a Name would both
            ' take the first matching branch.
            Select Case .Name
                Case ComboBox05.Name
                    ' The axis indexes do not follow the control order: ComboBox05 feeds Axis(1),
                    ' ComboBox06 feeds Axis(0), ComboBoxNC2 feeds Axis(3) and ComboBoxNC1 feeds
                    ' Axis(2).
                    _dendroStructure.Axis(1).Label.Text = ComboBox05.Text
                Case ComboBox06.Name
                    _dendroStructure.Axis(0).Label.Text = ComboBox06.Text
                Case ComboBoxNC2.Name
                    _dendroStructure.Axis(3).Label.Text = ComboBoxNC2.Text
                Case ComboBoxNC1.Name
                    _dendroStructure.Axis(2).Label.Text = ComboBoxNC1.Text
                Case GetComboBox25.Name
                    ' The title combos fill slots 0 to 3 of Title1 and Title2, with two combos for
                    ' each slot index.
                    _dendroStructure.Labs.Title1(2).Text = GetComboBox25.Text
                Case ComboBox22.Name
                    _dendroStructure.Labs.Title2(2).Text = ComboBox22.Text
                Case ComboBox21.Name
                    _dendroStructure.Labs.Title1(3).Text = ComboBox21.Text
                Case ComboBox19.Name
                    _dendroStructure.Labs.Title2(3).Text = ComboBox19.Text
                Case ComboBoxNC4.Name
                    _dendroStructure.Labs.Title1(0).Text = ComboBoxNC4.Text
                Case ComboBoxNc3.Name
                    _dendroStructure.Labs.Title2(0).Text = ComboBoxNc3.Text
                Case _comboTitleTop2.Name
                    _dendroStructure.Labs.Title1(1).Text = _comboTitleTop2.Text
                Case _comboTitleBottom2.Name
                    _dendroStructure.Labs.Title2(1).Text = _comboTitleBottom2.Text
                Case _comboLegend.Name
                    _dendroStructure.Legend.Label.Text = _comboLegend.Text
                Case ComboBox052.Name
                    _dendroStructure.Legend.Label2.Text = ComboBox052.Text
                Case SortCombo.Name
                    ' Hold and line-string limits are set on one axis and copied to its partner,
                    ' so Axis(0) and Axis(1) always end up with the same value, as do Axis(3) and
                    ' Axis(2). Under Option Strict Off, text converts implicitly if the target is
                    ' not a String.
                    _dendroStructure.Axis(0).Ref.MaxHold = SortCombo.Text
                    _dendroStructure.Axis(1).Ref.MaxHold = _dendroStructure.Axis(0).Ref.MaxHold
                Case ComboBox3.Name
                    _dendroStructure.Axis(0).Ref.MinHold = ComboBox3.Text
                    _dendroStructure.Axis(1).Ref.MinHold = _dendroStructure.Axis(0).Ref.MinHold
                Case FilterCombo.Name
                    _dendroStructure.Axis(3).Ref.MaxHold = FilterCombo.Text
                    _dendroStructure.Axis(2).Ref.MaxHold = _dendroStructure.Axis(3).Ref.MaxHold
                Case ComboBox2.Name
                    _dendroStructure.Axis(3).Ref.MinHold = ComboBox2.Text
                    _dendroStructure.Axis(2).Ref.MinHold = _dendroStructure.Axis(3).Ref.MinHold
                Case ComboBox8.Name
                    _dendroStructure.Axis(0).Ref.MaxLineStr = ComboBox8.Text
                    _dendroStructure.Axis(1).Ref.MaxLineStr = _dendroStructure.Axis(0).Ref.MaxLineStr
                Case ComboBox10.Name
                    _dendroStructure.Axis(0).Ref.MinLineStr = ComboBox10.Text
                    _dendroStructure.Axis(1).Ref.MinLineStr = _dendroStructure.Axis(0).Ref.MinLineStr
                Case ComboBox11.Name
                    _dendroStructure.Axis(3).Ref.MaxLineStr = ComboBox11.Text
                    _dendroStructure.Axis(2).Ref.MaxLineStr = _dendroStructure.Axis(3).Ref.MaxLineStr
                Case ComboBox13.Name
                    _dendroStructure.Axis(3).Ref.MinLineStr = ComboBox13.Text
                    _dendroStructure.Axis(2).Ref.MinLineStr = _dendroStructure.Axis(3).Ref.MinLineStr
                Case ComboBox12.Name
                    ' Unlike the limits above, each CrossesAxis value is set on a single axis
                    ' only.
                    _dendroStructure.Axis(3).CrossesAxis = ComboBox12.Text
                Case ComboBox14.Name
                    _dendroStructure.Axis(2).CrossesAxis = ComboBox14.Text
                Case ComboBox9.Name
                    _dendroStructure.Axis(0).CrossesAxis = ComboBox9.Text
                Case ComboBox7.Name
                    _dendroStructure.Axis(1).CrossesAxis = ComboBox7.Text
                Case ComboBox08.Name
                    _dendroStructure.GridLine1(0).Txt = ComboBox08.Text
                    ' After any one grid-line text changes, the extra lines are rebuilt from all
                    ' four grid lines (GridLine1 and GridLine2 at indexes 0 and 1), and then the
                    ' legend labels are rebuilt. The same pair of calls follows each of the four
                    ' grid-line cases.
                    PlotFormFactory.BuildExtraLines(_dendroStructure.NumExtraLines, _dendroStructure.ExtraLines, _dendroStructure.ExtraLineAddEnds, _dendroStructure.GridLine1(0), _dendroStructure.GridLine2(0), _dendroStructure.GridLine1(1), _dendroStructure.GridLine2(1))
                    RebuildLegendLabels()
                Case ComboBox07.Name
                    _dendroStructure.GridLine2(0).Txt = ComboBox07.Text
                    PlotFormFactory.BuildExtraLines(_dendroStructure.NumExtraLines, _dendroStructure.ExtraLines, _dendroStructure.ExtraLineAddEnds, _dendroStructure.GridLine1(0), _dendroStructure.GridLine2(0), _dendroStructure.GridLine1(1), _dendroStructure.GridLine2(1))
                    RebuildLegendLabels()
                Case ComboBox1.Name
                    _dendroStructure.GridLine1(1).Txt = ComboBox1.Text
                    PlotFormFactory.BuildExtraLines(_dendroStructure.NumExtraLines, _dendroStructure.ExtraLines, _dendroStructure.ExtraLineAddEnds, _dendroStructure.GridLine1(0), _dendroStructure.GridLine2(0), _dendroStructure.GridLine1(1), _dendroStructure.GridLine2(1))
                    RebuildLegendLabels()
                Case ComboBox09.Name
                    _dendroStructure.GridLine2(1).Txt = ComboBox09.Text
                    PlotFormFactory.BuildExtraLines(_dendroStructure.NumExtraLines, _dendroStructure.ExtraLines, _dendroStructure.ExtraLineAddEnds, _dendroStructure.GridLine1(0), _dendroStructure.GridLine2(0), _dendroStructure.GridLine1(1), _dendroStructure.GridLine2(1))
                    RebuildLegendLabels()
                Case ComboBox03.Name
                    _dendroStructure.GL.Title.Text = ComboBox03.Text
            End Select
            ' Runs for every combo that reaches this point, even when its Name matches no case
            ' above.
            StartBackgroundWork()
        End With
    End Sub
    ''' <summary>
    ''' Requests a redraw for any combo once the form is initialized; the Select Case has no
    ''' branches, so no structure field is changed.
    ''' </summary>
    Private Sub OnComboBoxRedraw(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If Not _isInitialized Then Exit Sub
        With CType(eventSender, ComboBox)
            Select Case .Name
            End Select
            StartBackgroundWork()
        End With
    End Sub
    ''' <summary>
    ''' Applies a checked-list item's new state to the show or active flag of the matching legend,
    ''' line, symbol or comment entry.
    ''' </summary>
    Private Sub OnItemCheckChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ItemCheckEventArgs)
        ' Returns before touching any state when _layoutHeight is 1.
        If _layoutHeight = 1 Then Exit Sub
        With CType(eventSender, CheckedListBox)
            Select Case .Name
                Case GetCheckedListBox21.Name
                    ' ItemCheckEventArgs.Index is zero-based and these structure arrays are read
                    ' from index 1, so list item 0 maps to entry 1.
                    Dim TempNum As Integer = (eventArgs.Index) + 1
                    ' NewValue holds the state the item is about to take, because ItemCheck is
                    ' raised before the check state changes. Any state other than Unchecked,
                    ' including Indeterminate, counts as shown.
                    If eventArgs.NewValue = CheckState.Unchecked Then
                        ' Group labels are reached through GroupOrder, so item 0 changes
                        ' GroupLabels(GroupOrder(1)) and not GroupLabels(1).
                        _dendroStructure.Legend.GroupLabels(_dendroStructure.Legend.GroupOrder(TempNum)).Show = 0
                        ' The panel follows the item just toggled, not whether any item is still
                        ' checked.
                        GetPanel104.Enabled = False
                    Else
                        _dendroStructure.Legend.GroupLabels(_dendroStructure.Legend.GroupOrder(TempNum)).Show = 1
                        GetPanel104.Enabled = True
                    End If
                    StartBackgroundWork()
                Case GetCheckedListBox20.Name
                    Dim LegNum As Integer
                    ' The list position goes through _vLabIndexMap. For example, item 2 reads
                    ' _vLabIndexMap(3); if that holds 5 and NumVLab is 4, the range test fails and
                    ' nothing changes or redraws.
                    LegNum = _vLabIndexMap((eventArgs.Index) + 1)
                    ' The range test keeps LegNum within 1 to NumVLab before ValueLabels2 is
                    ' indexed. Zero or negative map values are ignored.
                    If LegNum <= _dendroStructure.Legend.NumVLab And LegNum > 0 Then
                        If eventArgs.NewValue = CheckState.Unchecked Then
                            _dendroStructure.Legend.ValueLabels2(LegNum).Show = 0
                            GetPanel3.Enabled = False
                        Else
                            _dendroStructure.Legend.ValueLabels2(LegNum).Show = 1
                            GetPanel3.Enabled = True
                        End If
                        StartBackgroundWork()
                    End If
                Case GetCheckedListBox19.Name
                    Dim LegNum As Integer
                    ' Symbol labels are reached through _rowClusterIds and checked against 1 to
                    ' NumSLab in the same way as the value labels.
                    LegNum = _rowClusterIds((eventArgs.Index) + 1)
                    If LegNum <= _dendroStructure.Legend.NumSLab And LegNum > 0 Then
                        If eventArgs.NewValue = CheckState.Unchecked Then
                            _dendroStructure.Legend.SymbolLabels(LegNum).Show = 0
                            GetPanel112.Enabled = False
                        Else
                            _dendroStructure.Legend.SymbolLabels(LegNum).Show = 1
                            GetPanel112.Enabled = True
                        End If
                        StartBackgroundWork()
                    End If
                Case GetCheckedListBox23.Name
                    Dim TempNum As Integer = (eventArgs.Index) + 1
                    If eventArgs.NewValue = CheckState.Unchecked Then
                        ' Lines are reached directly by position, with no map or range test.
                        _dendroStructure.Line(TempNum).Active = 0
                        LineOpMnu.Enabled = False
                    Else
                        _dendroStructure.Line(TempNum).Active = 1
                        LineOpMnu.Enabled = True
                    End If
                    ' The line legend labels are refilled after the Active flag changes, passing
                    ' NumLines - 1, and the redraw comes after that.
                    FillLegendLabels(_dendroStructure.NumLines - 1)
                    StartBackgroundWork()
                Case GetCheckedListBox24.Name
                    Dim TempNum As Integer = (eventArgs.Index) + 1
                    If eventArgs.NewValue = CheckState.Unchecked Then
                        _dendroStructure.ExtraSymbols.Ref(TempNum).Active = 0
                        GetPanel36.Enabled = False
                    Else
                        _dendroStructure.ExtraSymbols.Ref(TempNum).Active = 1
                        GetPanel36.Enabled = True
                    End If
                    ' The extra-symbol legend is reapplied after the Active flag changes and
                    ' before the redraw.
                    ApplyExtraSymbolLegend()
                    StartBackgroundWork()
                Case GetCheckedListBox25.Name
                    Dim TempNum As Integer = (eventArgs.Index) + 1
                    If eventArgs.NewValue = CheckState.Unchecked Then
                        ' Comments are reached directly by position; only the Active flag and
                        ' GetPanel142 change here.
                        _dendroStructure.Labs.Comments(TempNum).Active = 0
                        GetPanel142.Enabled = False
                    Else
                        _dendroStructure.Labs.Comments(TempNum).Active = 1
                        GetPanel142.Enabled = True
                    End If
                    StartBackgroundWork()
            End Select
        End With
    End Sub
#End Region
#End Region
End Class
End Namespace
