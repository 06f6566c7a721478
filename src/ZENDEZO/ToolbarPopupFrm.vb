' Builds a borderless popup form that shows one of four settings panels (filter, group-by, report
' options or transformation), chosen by the PopupState passed to the constructor. The constructor
' hides all four border panels, makes the one for the given state visible and fills its controls.
' The filter, group-by and transformation panels read from the active data form, and the
' report-options panel reads from global settings. Resizing to content is the last step of
' construction. The state and owner form are kept in fields, and Dispose releases the designer
' component container before the base form.
Namespace ZENDEZO
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class ToolbarPopupFrm

   Inherits System.Windows.Forms.Form

   'Required by the Windows Form Designer
   Private _components As System.ComponentModel.IContainer

   '  Form Designer variables.

   Friend WithEvents PanelFormBack1 As RenlevoControls.PanelFormBack
   Friend WithEvents Panel_Close As RenlevoControls.PanelNC
   Friend WithEvents Panel_Filter As RenlevoControls.PanelBlueBorder
   Friend WithEvents PanelNC1 As RenlevoControls.PanelNC
   Friend WithEvents Btn_Close As RenlevoControls.ButtonNC
   Friend WithEvents PanelBlueBorder2 As RenlevoControls.PanelBlueBorder
   Friend WithEvents Btn_EditFilter As RenlevoControls.ButtonNC
   Friend WithEvents CheckBox_FilterActive As RenlevoControls.CheckBoxNC
   Friend WithEvents CheckBox_FilterHideRows As RenlevoControls.CheckBoxNC
   Friend WithEvents Panel_GroupBy As RenlevoControls.PanelBlueBorder
   Friend WithEvents PanelNC2 As RenlevoControls.PanelNC
   Friend WithEvents CheckBox_GroupByActive As RenlevoControls.CheckBoxNC
   Friend WithEvents Btn_EditGroupBy As RenlevoControls.ButtonNC
   Friend WithEvents Panel_ReportOptions As RenlevoControls.PanelBlueBorder
   Friend WithEvents PanelNC3 As RenlevoControls.PanelNC
   Friend WithEvents CheckBox_OutputProcSettings As RenlevoControls.CheckBoxNC
   Friend WithEvents LabelNC2 As RenlevoControls.LabelNC
   Friend WithEvents DropDown_ValueLabels As RenlevoControls.ComboBoxNC
   Friend WithEvents LabelNC30 As RenlevoControls.LabelNC
   Friend WithEvents DropDown_VariableNames As RenlevoControls.ComboBoxNC
   Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
   Friend WithEvents Label_FilterStatement As RenlevoControls.LabelNC
   Friend WithEvents Label_FilterTitle As RenlevoControls.LabelNC
   Friend WithEvents Label_Result As RenlevoControls.LabelNC
   Friend WithEvents Label_GroupByColumns As RenlevoControls.LabelNC
   Friend WithEvents Label_GroupByTitle As RenlevoControls.LabelNC
   Friend WithEvents Panel_Transformation As RenlevoControls.PanelBlueBorder
   Friend WithEvents PanelNC5 As RenlevoControls.PanelNC
   Friend WithEvents Btn_Transformation As RenlevoControls.ButtonNC
   Friend WithEvents Btn_IfThenTransformation As RenlevoControls.ButtonNC
   Friend WithEvents Btn_RecodeTransformation As RenlevoControls.ButtonNC
   Friend WithEvents CheckBox_AutoRecalc As RenlevoControls.CheckBoxNC
   Friend WithEvents Btn_RecalcAllTransformations As RenlevoControls.ButtonNC
   Friend WithEvents PanelHeadingUnderlineTop2 As RenlevoControls.PanelHeadingUnderlineTop
   Friend WithEvents PanelHeadingUnderlineTop1 As RenlevoControls.PanelHeadingUnderlineTop
   Friend WithEvents PanelHeadingUnderlineTop3 As RenlevoControls.PanelHeadingUnderlineTop
   Friend WithEvents PanelHeadingUnderlineTop4 As RenlevoControls.PanelHeadingUnderlineTop
   Friend WithEvents PanelHeadingUnderlineTop6 As RenlevoControls.PanelHeadingUnderlineTop
   Friend WithEvents PanelHeadingUnderlineTop5 As RenlevoControls.PanelHeadingUnderlineTop
   Friend WithEvents PanelHeadingUnderlineTop9 As RenlevoControls.PanelHeadingUnderlineTop
   Friend WithEvents Btn_AllReportOptions As RenlevoControls.ButtonNC
   Friend WithEvents PanelHeadingUnderlineTop8 As RenlevoControls.PanelHeadingUnderlineTop
   Friend WithEvents HeadingLine1 As RenlevoControls.HeadingLine
   Friend WithEvents CheckBox_AutosaveProcSettings As RenlevoControls.CheckBoxNC
   Friend WithEvents HeadingLine4 As RenlevoControls.HeadingLine
   Friend WithEvents HeadingLine3 As RenlevoControls.HeadingLine
   Friend WithEvents Spin_FooterFontSize As RenlevoControls.SpinBoxNC
   Friend WithEvents LabelNC1 As RenlevoControls.LabelNC
   Friend WithEvents HeadingLine2 As RenlevoControls.HeadingLine
   Friend WithEvents Spin_ReportFontSize As RenlevoControls.SpinBoxNC
   Friend WithEvents CheckBox_PageBreaks As RenlevoControls.CheckBoxNC
   Friend WithEvents ComboBox_FontName As RenlevoControls.ComboBoxNC
   Friend WithEvents LabelNC3 As RenlevoControls.LabelNC
   Friend WithEvents LabelNC4 As RenlevoControls.LabelNC
   Friend WithEvents DropDown_PageOrientation As RenlevoControls.ComboBoxNC
   Friend WithEvents LabelNC17 As RenlevoControls.LabelNC

   Private _closeRequested As Boolean
   ''' <summary>
   ''' Holds the owner passed to the constructor; although that parameter is ByRef, only the
   ''' reference is stored here and the constructor never reassigns it.
   ''' </summary>
   Private _ownerForm As System.Windows.Forms.Form
   ''' <summary>
   ''' Set once in the constructor, where it selects which panel is shown and filled.
   ''' </summary>
   Private _popupState As PopupState
   Private Const DefaultDpi As Integer = 88
   Private _cachedTitle As String
   Private _cachedNote As String
   Private _cachedStatus As String

   Friend Sub New(ByVal state As PopupState, ByRef owner As System.Windows.Forms.Form)
      InitializeComponent()
      ' Set after InitializeComponent, so it overrides whatever border style the designer gave the
      ' form, leaving it with no system frame.
      Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
      ' Left at its default unless the GroupBy case runs; only that case passes it to
      ' ApplyGrouping and reads it back.
      Dim groupInfo As Reporting.AppEnums.GroupBySystemType
      Reporting.ImageFactory.ApplyFormImages(Me, True)
      _popupState = state
      _ownerForm = owner
      ' All four panels start hidden so that only the one chosen below is visible; a state that
      ' matches no case leaves every panel hidden.
      RightBorderPanel.Visible = False
      TopBorderPanel.Visible = False
      BorderPanel.Visible = False
      BottomBorderPanel.Visible = False
      Select Case _popupState
         Case PopupState.Filter2
            ' The second checkbox starts enabled only while the filter is active, so hiding rows
            ' is offered only when a filter applies.
            ShowPagesCheck.Checked = Reporting.AppHost.ActiveDataFactory.GetActiveForm().FilterState.IsActive
            PrintCheck.Checked = Reporting.AppHost.ActiveDataFactory.GetActiveForm().FilterState.HideRows
            PrintCheck.Enabled = ShowPagesCheck.Checked
            BorderPanel.Visible = True
            ' The statement is cut to at most 300 characters with an ellipsis and cached before
            ' RefreshErrorLabel runs.
            _cachedTitle = Reporting.ChartHelpers.TruncateWithEllipsis(Reporting.AppHost.ActiveDataFactory.GetActiveForm().FilterState.Filter.Statement, 300)
            RefreshErrorLabel()
         Case PopupState.GroupBy
            AllPagesCheck.Checked = Reporting.AppHost.ActiveDataFactory.GetActiveForm().GroupSettings.GroupByON
            TopBorderPanel.Visible = True
            ' groupInfo is read straight after this call, which is where its column count and
            ' column list come from.
            Reporting.ProcDataHelpers.ApplyGrouping(Enums.PanelKind.None, True, False, groupInfo)
            ' With, say, 3 columns the label reads string 511890, then "3", then string 429766;
            ' with none, it gets fixed strings for both the label and the status.
            If groupInfo.NumGroupByColumns > 0 Then
               DateLabel.Text = Reporting.StringTable.ReadString(511890) & CStr(groupInfo.NumGroupByColumns) & Reporting.StringTable.ReadString(429766)
               _cachedStatus = groupInfo.GroupByColumnList
            Else
               DateLabel.Text = Reporting.StringTable.ReadString(510981)
               _cachedStatus = Reporting.StringTable.ReadString(511877)
            End If
            ' _cachedStatus holds either the column list or the fallback text, and that value is
            ' what the label shows.
            CopyrightLabel.Text = _cachedStatus
         Case PopupState.ReportOptions
            RightBorderPanel.Visible = True
            ' Each combo is filled through a base ComboBox local and then cast back with CType, so
            ' the field keeps its ComboBoxNC type; the items come from delimited text in an
            ' UpdateNotes entry.
            Dim combo As System.Windows.Forms.ComboBox = SizeCombo
            Reporting.ChartHelpers.FillComboFromDelimited(combo, Reporting.GlobalSettings.UpdateNotes(1901))
            SizeCombo = CType(combo, RenlevoControls.ComboBoxNC)
            ' Selection is set only after filling, so the stored setting must be a valid index
            ' into the new items, or the WinForms SelectedIndex setter throws
            ' ArgumentOutOfRangeException.
            SizeCombo.SelectedIndex = CInt(Reporting.GlobalSettings.PrimaryFontInfo)
            combo = ThemeCombo
            Reporting.ChartHelpers.FillComboFromDelimited(combo, Reporting.GlobalSettings.UpdateNotes(1902))
            ThemeCombo = CType(combo, RenlevoControls.ComboBoxNC)
            ThemeCombo.SelectedIndex = CInt(Reporting.GlobalSettings.SecondaryFontInfo)
            combo = SecondComboBox
            Reporting.ChartHelpers.FillComboFromDelimited(combo, Reporting.GlobalSettings.UpdateNotes(1903))
            SecondComboBox = CType(combo, RenlevoControls.ComboBoxNC)
            SecondComboBox.SelectedIndex = CInt(Reporting.GlobalSettings.CurrentTemplateOptions)
            ' These numeric settings map to checkboxes: any nonzero value checks the box and zero
            ' clears it.
            SecondCheckBox.Checked = Reporting.GlobalSettings.LegendFontSize <> 0
            OptionCheck.Checked = Reporting.GlobalSettings.SampleSizeCombined <> 0
            FirstCheckBox.Checked = Reporting.GlobalSettings.ConfidenceLevelIndex <> 0
            SecondSpinBox.Value = CDec(Reporting.GlobalSettings.CurrentTextLine.Font.Size)
            FirstSpinBox.Value = CDec(Reporting.GlobalSettings.TextLineIndex)
         Case PopupState.Transformation
            BottomBorderPanel.Visible = True
            ' The checkbox and the Apply button mirror each other: with AutoRecalc True the box is
            ' checked and the button disabled; with False the button is enabled for manual
            ' recalculation.
            HelpCheck.Checked = Reporting.AppHost.ActiveDataFactory.GetActiveForm().ColumnInfoTable.AutoRecalc
            ApplyButton.Enabled = Not Reporting.AppHost.ActiveDataFactory.GetActiveForm().ColumnInfoTable.AutoRecalc
            If Reporting.AppHost.ActiveDataFactory.GetActiveForm().ColumnInfoTable.NeedsRecalc Then
               ' A bold font derived from the button's current font flags that a recalculation is
               ' pending.
               ApplyButton.Font = New System.Drawing.Font(ApplyButton.Font, System.Drawing.FontStyle.Bold)
            End If
      End Select
      ' Runs last, after the visible panel and its contents are set.
      ResizeToContent()
   End Sub

   'Form overrides dispose to clean up the component list.
   <System.Diagnostics.DebuggerNonUserCode()> _
   Protected Overrides Sub Dispose(ByVal disposing As Boolean)
      ' Finally makes sure the base Dispose runs even if disposing the component container throws.
      Try
         ' The container is released only when disposing is True, that is on an explicit Dispose
         ' call rather than the finalizer path.
         If disposing Then
            If _components IsNot Nothing Then
               _components.Dispose()
            End If
         End If
      Finally
         MyBase.Dispose(disposing)
      End Try
   End Sub

End Class
End Namespace
