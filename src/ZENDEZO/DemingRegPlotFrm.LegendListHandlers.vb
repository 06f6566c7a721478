' Event handlers for a Deming regression plot form. They copy the selected legend group, text
' label, vertical label, symbol label, reference line, comment or extra symbol from the Plot model
' into the editing controls, and a background worker draws the plot. Most list handlers turn the
' list box's zero-based SelectedIndex into a one-based model index, either directly or through a
' mapping array. Some handlers write the row's checked state back to the model's Show or Active
' flag before refreshing the controls. Integer flags of 0 show as unchecked and any other value as
' checked. When a draw finishes, the metafile is reloaded into the picture box and, if requested,
' turned into a PDF.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.PowerPacks
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.Drawing.Imaging
Imports Reporting

Namespace ZENDEZO
Partial Public Class DemingRegPlotFrm
   Inherits System.Windows.Forms.Form

#Region "multi threading Declarations"
#End Region

   ''' <summary>
   ''' The selected row is mapped through Plot.Legend.GroupOrder to a group label index. For
   ''' example, if row 2 is selected and GroupOrder(3) is 5, then GroupLabels(5) is edited. The
   ''' row's check box sets Show to 1 or 0 and enables or disables Panel16 to match.
   ''' </summary>
   Private Sub OnLegendGroupChanged(ByVal Sender As System.Object, ByVal e As System.EventArgs)
      Dim PlotCount As Integer
      Dim GroupOn As Boolean

      ' With no selection SelectedIndex is -1, so no group row can be identified and the handler
      ' leaves the controls unchanged.
      If GetCheckedListBox04().SelectedIndex < 0 Then Exit Sub
      PlotCount = Plot.Legend.GroupOrder(GetCheckedListBox04().SelectedIndex + 1)
      GroupOn = GetCheckedListBox04().GetItemChecked(GetCheckedListBox04().SelectedIndex)
      If Not GroupOn Then
         Plot.Legend.GroupLabels(PlotCount).Show = 0
         GetPanel16().Enabled = False
      Else
         Plot.Legend.GroupLabels(PlotCount).Show = 1
         GetPanel16().Enabled = True
      End If
      With Plot.Legend.GroupLabels(PlotCount)
         ' This flag pattern repeats through the file: only a stored 0 clears a check box, and
         ' values such as 1 or 2 both check it.
         If .CustomFont = 0 Then
            CheckBox22.Checked = False
         Else
            CheckBox22.Checked = True
         End If
         If .CustomLabel = 0 Then
            CheckBox14.Checked = False
         Else
            CheckBox14.Checked = True
         End If
         If .CustomLayout = 0 Then
            CheckBox3.Checked = False
         Else
            CheckBox3.Checked = True
         End If
         If .CustomTitle = 0 Then
            CheckBox082.Checked = False
         Else
            CheckBox082.Checked = True
         End If
         If .CustomSize = 0 Then
            CheckBoxNc1.Checked = False
         Else
            CheckBoxNc1.Checked = True
         End If

         If .NewColumn = 0 Then
            CheckBoxNc6.Checked = False
         Else
            CheckBoxNc6.Checked = True
         End If
         If .ShowVertSpace = 0 Then
            CheckBox042.Checked = False
         Else
            CheckBox042.Checked = True
         End If
         TextBox10.Text = .TxT.Text
         TextBox01.Text = .Title.Text
         SpinBox35.Value = CDec(.SymbolSize)
         SpinBox01.Value = CDec(.VerticalSpace)
      End With
   End Sub
   ''' <summary>
   ''' Line rows map directly, so row n edits Plot.Line(n + 1). The check box is written into Active
   ''' and also gates Panel8.
   ''' </summary>
   Private Sub OnLineSelectionChanged(ByVal Sender As System.Object, ByVal e As System.EventArgs)
      Dim LineUse, Lineno As Integer, LineActive As Boolean

      LineUse = GetCheckedListBox05().SelectedIndex
      If LineUse < 0 Then Exit Sub
      LineActive = GetCheckedListBox05().GetItemChecked(LineUse)

      Lineno = LineUse + 1
      If Not LineActive Then
         Plot.Line(Lineno).Active = 0
         GetPanel8().Enabled = False
      Else
         Plot.Line(Lineno).Active = 1
         GetPanel8().Enabled = True
      End If
      With Plot.Line(Lineno)
         ' Endpoints go to text boxes out of name order: TextBox4 and TextBox2 take the X pair,
         ' and TextBox3 and TextBox1 take the Y pair.
         TextBox4.Text = .X12
         TextBox2.Text = .X22
         TextBox3.Text = .Y12
         TextBox1.Text = .Y22
         Dim LineButton As RenlevoControls.SplitButton = GetSplitButton12()
         ' The style preview is drawn onto the button returned by GetSplitButton12, and that same
         ' control is then assigned to the SplitButton13 field.
         PlotRenderer3.DrawLinePreview(0, LineButton, .Line)
         SplitButton13 = LineButton
      End With
   End Sub
   ''' <summary>
   ''' The comment's Active flag is read here, not written, and it only decides whether Panel33 is
   ''' enabled.
   ''' </summary>
   Private Sub OnCommentSelectionChanged(ByVal Sender As System.Object, ByVal e As System.EventArgs)
      Dim PlotCount As Integer

      If GetCheckedListBox07().SelectedIndex > -1 Then
         PlotCount = GetCheckedListBox07().SelectedIndex + 1
         With Plot.Labs.Comments(PlotCount)
            If .Active = 0 Then
               GetPanel33().Enabled = False
            Else
               GetPanel33().Enabled = True
            End If
            GetTextBox5().Text = .Text
            ' Location, rotation and shift are arrays indexed by the comment's LayType. The
            ' controls therefore show the values stored for the comment's current layout type.
            TextBox7.Text = .LocationV(.LayType)
            TextBox6.Text = .LocationH(.LayType)
            SpinBox12.Value = CDec(.Rotation(.LayType))
            SpinBox2.Value = CDec(.ShiftV(.LayType))
            SpinBox3.Value = CDec(.ShiftH(.LayType))

            CheckFormCode()
         End With
      End If
   End Sub
   ''' <summary>
   ''' Nineteen delimited option lists are built from the string table, and the first entry depends
   ''' on whether PlotSubType is 32. Because indexes 0 to 18 are assigned, ItemCount must be at
   ''' least 19.
   ''' </summary>
   Private Sub LoadSelectedGroup(ByVal Sender As System.Object, ByVal e As System.EventArgs)
      Dim GroupOn As Boolean
      Dim position As Integer
      Dim ninfo(ItemCount - 1) As String

      If _plotInput.SPL.PlotSubType = 32 Then
         ninfo(0) = StringTable.ReadString(158906)
      Else
         ninfo(0) = StringTable.ReadString(159164)
      End If
      ninfo(1) = StringTable.ReadString(56356)
      ninfo(2) = StringTable.ReadString(56571)
      ninfo(3) = StringTable.ReadString(56122)
      ninfo(4) = StringTable.ReadString(159358)
      ninfo(5) = StringTable.ReadString(159536)
      ninfo(6) = StringTable.ReadString(159617)
      ninfo(7) = StringTable.ReadString(159718)
      ninfo(8) = StringTable.ReadString(57033)
      ninfo(9) = StringTable.ReadString(57080)
      ninfo(10) = StringTable.ReadString(57301)
      ninfo(11) = StringTable.ReadString(57372)
      ninfo(12) = StringTable.ReadString(56648)
      ninfo(13) = StringTable.ReadString(56679)
      ninfo(14) = StringTable.ReadString(56758)
      ninfo(15) = StringTable.ReadString(56809)
      ninfo(16) = StringTable.ReadString(56894)
      ninfo(17) = StringTable.ReadString(56939)
      ninfo(18) = StringTable.ReadString(56986)

      ' Row r reads GroupIndexes(r + 1). For example, if row 0 is selected and GroupIndexes(1) is
      ' 3, TextLabels(3) is edited and ComboBox44 is filled from ninfo(2).
      position = GroupIndexes(GetCheckedListBox01().SelectedIndex + 1)
      GroupOn = GetCheckedListBox01().GetItemChecked(GetCheckedListBox01().SelectedIndex)

      ' A position of 0 or below means the row has no text label, so nothing is loaded and the
      ' panels keep their state.
      If position > 0 Then
         Dim TextOptions As ComboBox = GetComboBox44()
         ' The option list is filled before TxT.Text is assigned further down, so the saved text
         ' appears over the new choices.
         ChartHelpers.FillComboFromDelimited(TextOptions, ninfo(position - 1))
         ComboBox42 = CType(TextOptions, RenlevoControls.ComboBoxNC)
         With Plot.Legend.TextLabels(position)
            If Not GroupOn Then
               .Show = 0
               GetPanel154().Enabled = False
               GetPanel072().Enabled = False
            Else
               .Show = 1
               GetPanel154().Enabled = True
               GetPanel072().Enabled = True
            End If
            If .ShowByGroups = 0 Then
               CheckBox43.Checked = False
            Else
               CheckBox43.Checked = True
            End If
            If .CustomFont = 0 Then
               CheckBox210.Checked = False
            Else
               CheckBox210.Checked = True
            End If

            If .CustomLayout = 0 Then
               CheckBox111.Checked = False
            Else
               CheckBox111.Checked = True
            End If
            If .CustomTitle = 0 Then
               CheckBox092.Checked = False
            Else
               CheckBox092.Checked = True
            End If
            If .CustomWidth = 0 Then
               CheckBox42.Checked = False
            Else
               CheckBox42.Checked = True
            End If
            If .CustomLength = 0 Then
               CheckBox34.Checked = False
            Else
               CheckBox34.Checked = True
            End If
            ' ShowSymbols and LabelOrder are used directly as combo indexes, so they must be valid
            ' zero-based positions in those lists.
            ComboBoxNC6.SelectedIndex = .ShowSymbols
            ComboBoxNC7.SelectedIndex = .LabelOrder
            TextBoxNc1.Text = .CombiningText
            If .NewColumn = 0 Then
               CheckBox033.Checked = False
            Else
               CheckBox033.Checked = True
            End If
            If .ShowVertSpace = 0 Then
               CheckBox052.Checked = False
            Else
               CheckBox052.Checked = True
            End If
            TextBox02.Text = .Title.Text
            GetComboBox44().Text = .TxT.Text
            SpinBox24.Value = CDec(.Width)
            SpinBox32.Value = CDec(.Length)
            SpinBox02.Value = CDec(.VerticalSpace)
            CheckFormCode()
         End With
      End If
   End Sub
   ''' <summary>
   ''' The row is mapped through _indexArrayC. Unlike the group handlers, Panel05 is enabled from
   ''' the model's stored Show flag, and the check box state is not written back.
   ''' </summary>
   Private Sub OnVerticalLabelChanged(ByVal Sender As System.Object, ByVal e As System.EventArgs)
      Dim PlotCount, position As Integer
      Dim GroupOn As Boolean

      PlotCount = GetCheckedListBox03().SelectedIndex
      GroupOn = GetCheckedListBox03().GetItemChecked(PlotCount)
      position = _indexArrayC(PlotCount + 1)
      ' Labels are loaded only for positions 1 to NumVLab. A mapping of 0 or a value past the
      ' label count leaves the controls untouched.
      If (position <= Plot.Legend.NumVLab) And (position > 0) Then
         With Plot.Legend.ValueLabels2(position)
            If .Show = 0 Then
               ReadPanel05().Enabled = False
            Else
               ReadPanel05().Enabled = True
            End If
            If .CustomFont = 0 Then
               CheckBox18.Checked = False
            Else
               CheckBox18.Checked = True
            End If
            If .CustomLayout = 0 Then
               CheckBox17.Checked = False
            Else
               CheckBox17.Checked = True
            End If
            If .CustomTitle = 0 Then
               CheckBox10.Checked = False
            Else
               CheckBox10.Checked = True
            End If
            If .CustomWidth = 0 Then
               CheckBox16.Checked = False
            Else
               CheckBox16.Checked = True
            End If
            If .CustomLength = 0 Then
               CheckBox15.Checked = False
            Else
               CheckBox15.Checked = True
            End If
            If .NewColumn = 0 Then
               CheckBoxNc2.Checked = False
            Else
               CheckBoxNc2.Checked = True
            End If
            If .ShowVertSpace = 0 Then
               CheckBox062.Checked = False
            Else
               CheckBox062.Checked = True
            End If
            TextBox41.Text = .TxT.Text
            TextBox03.Text = .Title.Text
            SpinBox09.Value = CDec(.Width)
            SpinBox07.Value = CDec(.Length)
            SpinBox03.Value = CDec(.VerticalSpace)
         End With
      End If
   End Sub
   ''' <summary>
   ''' The row is mapped through _indexArrayB and is valid only for positions 1 to NumSLab. The
   ''' check box state is written into Show before the label's fields are shown.
   ''' </summary>
   Private Sub OnSymbolLabelChanged(ByVal Sender As System.Object, ByVal e As System.EventArgs)
      Dim PlotCount, position As Integer
      Dim GroupOn As Boolean

      PlotCount = GetCheckedListBox02().SelectedIndex
      GroupOn = GetCheckedListBox02().GetItemChecked(PlotCount)
      position = _indexArrayB(PlotCount + 1)
      If (position <= Plot.Legend.NumSLab) And (position > 0) Then
         With Plot.Legend.SymbolLabels(position)
            If Not GroupOn Then
               .Show = 0
               ReadPanel30().Enabled = False
            Else
               .Show = 1
               ReadPanel30().Enabled = True
            End If
            If .CustomFont = 0 Then
               CheckBox37.Checked = False
            Else
               CheckBox37.Checked = True
            End If
            If .CustomLayout = 0 Then
               CheckBox36.Checked = False
            Else
               CheckBox36.Checked = True
            End If
            If .CustomTitle = 0 Then
               CheckBox11.Checked = False
            Else
               CheckBox11.Checked = True
            End If
            If .CustomSize = 0 Then
               CheckBoxNc5.Checked = False
            Else
               CheckBoxNc5.Checked = True
            End If

            TextBox42.Text = .TxT.Text
            TextBox04.Text = .Title.Text
            ' A SymbolSize of 0 or below is replaced by 100 in the model itself, so just selecting
            ' such a label changes its stored size.
            If .SymbolSize > 0 Then
               GetSpinBoxNc9().Value = CDec(.SymbolSize)
            Else
               .SymbolSize = 100
               GetSpinBoxNc9().Value = CDec(.SymbolSize)
            End If
            If .NewColumn = 0 Then
               CheckBoxNc3.Checked = False
            Else
               CheckBoxNc3.Checked = True
            End If
            If .ShowVertSpace = 0 Then
               CheckBox07.Checked = False
            Else
               CheckBox07.Checked = True
            End If
            SpinBox04.Value = CDec(.VerticalSpace)
            ' While _flagD is set the symbol legend is not refreshed, so the controls can be
            ' loaded without triggering a redraw.
            If Not _flagD Then UpdateSymbolLegend()
         End With
      End If
   End Sub

   ''' <summary>
   ''' Row r edits ExtraSymbols.Ref(r + 1). The symbol of that entry's group is drawn into
   ''' SplitButton22's image as a preview.
   ''' </summary>
   Private Sub OnExtraSymbolChanged(ByVal Sender As System.Object, ByVal e As System.EventArgs)
      Dim EXpos As Integer

      EXpos = GetCheckedListBox06().SelectedIndex + 1
      With Plot.ExtraSymbols.Ref(EXpos)
         If .Active = 0 Then
            GetPanel42().Enabled = False
         Else
            GetPanel42().Enabled = True
         End If
         TextBox9.Text = .LocationX
         TextBox8.Text = .LocationY
         PlotFormFactory.DrawSymbolImage(3, Plot.ExtraSymbols.Group(EXpos), GetSplitButton22().Image)
      End With
   End Sub


   ''' <summary>
   ''' Runs on the worker thread. e.Argument must hold the DRPlotType at index 0 and the
   ''' DRPlotInType at index 1.
   ''' </summary>
   Private Sub OnPlotDoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
      'Do calculations here calling needed routines
      Dim DRPlotd As PlotTypes.DRPlotType
      Dim DRPlotIn As PlotTypes.DRPlotInType

      ' Clone is called on both arguments, so DrawPlot receives the returned objects rather than
      ' the ones that were passed in.
      DRPlotd = CType(e.Argument(0), PlotTypes.DRPlotType).Clone
      DRPlotIn = CType(e.Argument(1), PlotTypes.DRPlotInType).Clone

      Dim Worker As BackgroundWorker = BackgroundWorker1
      ' DrawPlot takes the input structure first and the plot structure second, which is the
      ' reverse of the order in e.Argument.
      PlotTypes.DrawPlot(DRPlotIn, DRPlotd, Worker)
      BackgroundWorker2 = Worker
   End Sub


   ''' <summary>
   ''' Runs back on the form's thread after the worker ends, and handles both normal completion and
   ''' cancellation.
   ''' </summary>
   Private Sub OnPlotCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
      ' Plot done or can be aborted
      If Not e.Cancelled Then
         'normal completion
         If _eventsEnabled Then
            ' The image is reloaded only while events are enabled and the window is not minimized.
            If Me.WindowState <> FormWindowState.Minimized Then
               Dim Pic As PictureBox = PictureBox1
               ChartHelpers.LoadImageFile(_plotInput.SPL.MetaFileName, Pic)
               PictureBox2 = CType(Pic, RenlevoControls.PictureBoxNC)
            End If
         End If
         ' _valueQ counts finished, non-cancelled draws, whether or not the picture was reloaded.
         _valueQ = _valueQ + 1
      End If
      'completed
      _valueU = 0
      ' Every completion, cancelled or not, first clears _valueU. CheckFormCode then runs only
      ' when _valueV is 1.
      If _valueV = 1 Then CheckFormCode()
      If _flagB Then
         ' With _flagB set, a PDF is created from the metafile only when PathHelper.IsEmptyName
         ' returns a nonzero value for its name.
         If PathHelper.IsEmptyName(_plotInput.SPL.MetaFileName) <> 0 Then
            PathHelper.CreatePDFFromEMF(_plotInput.SPL.MetaFileName)
         End If
      End If
   End Sub
End Class
End Namespace
