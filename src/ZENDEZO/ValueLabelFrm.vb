' A dialog for choosing or editing the value labels of a grid column, opened in one of three ways.
' The parameterless constructor reads the active column's variable info and shows its current
' labels, which come from inline pairs, a named list or a file. The column-and-list constructor
' edits one given named list. The owner constructor browses all of the grid's named lists. The
' constructors share the state fields below, and each one sets _listMode to a different value.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class ValueLabelFrm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Friend WithEvents Btn_Cancel As RenlevoControls.ButtonNC
    Friend WithEvents Btn_OK As RenlevoControls.ButtonNC
    Friend WithEvents FpSpread1_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents Context_Edit As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents Menu_Cut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Copy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Paste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Context_Menu_Separator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_Delete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Context_Menu_Separator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_Undo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Redo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn_InsertValues As ButtonNC
    Friend WithEvents Panel_ControlsBack As PanelNC
    Friend WithEvents Label_List As LabelNC
    Friend WithEvents Panel_VLType As PanelNC
    Friend WithEvents RB_NamedList As RadioButtonNC
    Friend WithEvents RB_List As RadioButtonNC
    Friend WithEvents Panel_List As PanelNC
    Friend WithEvents RB_File As RadioButtonNC
    Friend WithEvents TabControlNC1 As TabControlNC
    Friend WithEvents Panel_NamedList As PanelNC
    Friend WithEvents Panel_File As PanelNC
    Friend WithEvents Btn_RenameVL As ButtonNC
    Friend WithEvents Btn_EditVL As ButtonNC
    Friend WithEvents Btn_NewVLList As ButtonNC
    Friend WithEvents Btn_DeleteVL As ButtonNC
    Friend WithEvents Btn_ImportVL As ButtonNC
    Friend WithEvents Btn_DuplicateVL As ButtonNC
    Friend WithEvents ListBox_VLListName As ListBoxNC
    Friend WithEvents Label_FilePreview As LabelNC
    Friend WithEvents TextBox_VLFile As TextBoxNC
    Friend WithEvents TextBox_VLFilePreview As TextBoxNC
    Friend WithEvents Btn_FileBrowse As ButtonNC
    Friend WithEvents HeadingUnderline1 As HeadingUnderline
    Friend WithEvents Btn_EditVLFile As ButtonNC
    Friend WithEvents Btn_SaveAsList As ButtonNC
    Friend WithEvents LabelNC5 As LabelNC
    Friend WithEvents LabelNC4 As LabelNC
    Friend WithEvents HeadingUnderline3 As HeadingUnderline
    Friend WithEvents PanelNC2 As PanelNC
    Friend WithEvents PanelNC3 As PanelNC
    Friend WithEvents RB_FileStoreNamePath As RadioButtonNC
    Friend WithEvents RB_FileStoreNameOnly As RadioButtonNC
    Friend WithEvents PanelNC1 As PanelNC
    Friend WithEvents HeadingUnderline2 As HeadingUnderline
    Friend WithEvents PanelNC4 As PanelNC
    Friend WithEvents Panel_Title As PanelNC
    Friend WithEvents Label_Title As LabelNC
    Friend WithEvents LabelNC6 As LabelNC
    Friend WithEvents LabelNC3 As LabelNC
    Friend WithEvents LabelNC1 As LabelNC
    Friend WithEvents LabelNC7 As LabelNC
    Friend WithEvents LabelNC9 As LabelNC
    Friend WithEvents LabelNC8 As LabelNC
    Friend WithEvents Btn_ImportList As ButtonNC
    Friend WithEvents Panel_ListButtons As PanelNC
    Friend WithEvents Btn_Video As ButtonOrange

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block runs the base Dispose even if disposing the component container
        ' throws.
        Try
            If disposing Then
                If Not (_components Is Nothing) Then
                    _components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

#End Region

    ''' <summary>
    ''' In the parameterless constructor this holds the active column number, and the
    ''' column-and-list constructor stores its column argument here.
    ''' </summary>
    Private _valueLabelCount As Integer
    Private _isModified As Boolean
    Friend _varInfo As AppEnums.VarInfoType
    Private _labelSource As AppEnums.ValueLabelSource
    ''' <summary>
    ''' Set to 0, 1 or 2 by the parameterless, column-and-list and owner constructors respectively.
    ''' </summary>
    Private _listMode As Byte
    Private _namedList As AppEnums.ValueLabelListType
    Private _filePath As String
    ''' <summary>
    ''' Stays zero unless the owner constructor sets it to 1. It is subtracted when mapping a
    ''' 1-based list index to a list-box position.
    ''' </summary>
    Private _indexOffset As Byte

    Public Sub New()
        InitializeComponent()
        ' Manual placement lets the AlignFormTo call set the location without Windows Forms
        ' overriding it.
        StartPosition = FormStartPosition.Manual
        Dim labelText As String = Nothing
        Dim directoryPart As String = Nothing
        Dim fileName As String = Nothing

        Dim formFactory As AppHost.FormFactory = AppHost.Forms
        Dim grdForm As Form = formFactory.GetGrdForm()
        ChartHelpers.AlignFormTo(CType(3, ChartHelpers.WindowTarget), grdForm, Me)
        ' The grid form is cast back to GrdFrm here, so a non-GrdFrm grid form would raise an
        ' InvalidCastException.
        formFactory.SetGrdForm(CType(grdForm, GrdFrm))

        _valueLabelCount = ProcDataHelpers.GetActiveColumnNumber()
        ' _varInfo is passed to this call and its Name and ValueLabel are read afterwards, so this
        ' call must come before the captions and the label parsing below.
        ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Minus1, _valueLabelCount, _varInfo)

        ' Each caption joins string-table text with the column number and the variable name, cut
        ' to 20 characters and quoted.
        ValueLabel.Text = StringTable.ReadString(487382) & _valueLabelCount & StringTable.ReadString(49839) & ListSamples.Quote(ChartHelpers.TruncateToDefaultLength(_varInfo.Name, 20), False) & StringTable.ReadString(487447)
        SecondLabel.Text = StringTable.ReadString(487464) & _valueLabelCount & StringTable.ReadString(49839) & ListSamples.Quote(ChartHelpers.TruncateToDefaultLength(_varInfo.Name, 20), False) & StringTable.ReadString(429766)
        MiddleUnderline.LabelText = StringTable.ReadString(486925) & ListSamples.Quote(GlobalSettings.CurrentFileInfoType.Name(4), False)
        MoveTabControlsToPanel()
        _listMode = 0

        ' A new instance still has _indexOffset at zero here, so the extra leading entry is added,
        ' and the named lists then start at list-box position 1.
        If _indexOffset = 0 Then
            ItemList.Items.Add(StringTable.ReadString(466892))
        End If

        Dim grid As GrdFrm = AppHost.Forms.GetGrdForm()
        ' Named lists are stored 1-based, and the loop does not run when NumLists is zero.
        For listIndex As Integer = 1 To grid._exportOptions.NumLists
            ItemList.Items.Add(grid._exportOptions.Lists(listIndex).Name)
        Next
        If grid._exportOptions.NumLists > 0 Then
            ' In this constructor position 0 is the extra leading entry, not the first named list.
            ItemList.SelectedIndex = 0
        End If

        ' Returns the kind of label source and passes the remaining text back through labelText,
        ' which each case below then interprets.
        _labelSource = LabelFormatter.ParseLabelReference(_varInfo.ValueLabel, labelText)
        Select Case _labelSource
            Case AppEnums.ValueLabelSource.Ascending
                ' The inline text is parsed into the Values and Labels arrays of _namedList, and
                ' the parsed count becomes NumValueLabels before the table is filled from it.
                _namedList.NumValueLabels = LabelFormatter.ParseLabelPairs(labelText, _namedList.Values, _namedList.Labels, True)
                SetValueLabelTable(_namedList)
                SecondRadioButton().Checked = True

            Case AppEnums.ValueLabelSource.Descending
                Dim activeGrid As GrdFrm = AppHost.Forms.GetGrdForm()
                For matchIndex As Integer = 1 To activeGrid._exportOptions.NumLists
                    ' Names are compared in upper case, so the match ignores case, and Exit For
                    ' keeps the first match. For example, a labelText of "colours" matching list 3
                    ' selects position 3 - 0 = 3, just past the leading entry. If nothing matches,
                    ' the selection set earlier stays.
                    If UCase(labelText) = UCase(activeGrid._exportOptions.Lists(matchIndex).Name) Then
                        ItemList.SelectedIndex = matchIndex - _indexOffset
                        SetValueLabelTable(activeGrid._exportOptions.Lists(matchIndex))
                        Exit For
                    End If
                Next
                RefreshControls(Me)
                FirstRadioButton().Checked = True

            Case AppEnums.ValueLabelSource.Unsorted
                If labelText <> "" Then
                    ' SplitPath divides labelText into its directory and file-name parts, which
                    ' decide below whether the stored path is kept as given.
                    PathHelper.SplitPath(labelText, directoryPart, fileName)
                    If directoryPart <> "" Then
                        ' A reference that already holds a directory is kept unchanged.
                        _filePath = labelText
                        FirstOptionButton.Checked = True
                    Else
                        ' A bare file name is joined to the current file's directory. If that
                        ' directory is empty, it is joined to ImportFileFilter instead.
                        If GlobalSettings.CurrentFileInfoType.Directory <> "" Then
                            _filePath = GlobalSettings.CurrentFileInfoType.Directory & StringTable.ReadString(163827) & fileName
                        Else
                            _filePath = GlobalSettings.ImportFileFilter & StringTable.ReadString(163827) & fileName
                        End If
                        SecondOptionButton.Checked = True
                    End If
                    EntryBox.Text = _filePath
                Else
                    ' An empty reference leaves the path cleared and the entry box untouched.
                    _filePath = ""
                End If
                ' A source value matching none of the three cases leaves every source radio button
                ' unchecked.
                ThirdRadioButton().Checked = True
        End Select
    End Sub

    ''' <summary>
    ''' Opens the dialog on one given list. The column argument and list are kept in the state
    ''' fields, and the table shows that list.
    ''' </summary>
    Friend Sub New(ByVal column As Integer, ByVal valueLabelList As AppEnums.ValueLabelListType, ByVal owner As Form)
        InitializeComponent()
        _listMode = 1
        _valueLabelCount = column
        StartPosition = FormStartPosition.Manual
        ChartHelpers.AlignFormTo(CType(3, ChartHelpers.WindowTarget), owner, Me)
        Text = StringTable.ReadString(487557)
        BottomUnderline.LabelText = StringTable.ReadString(487616) & ListSamples.Quote(valueLabelList.Name, False)
        MoveTabControlsToPanel()
        ' Called before _namedList is assigned and the table is filled, so the input state is set
        ' for a table still showing the designer defaults.
        SetScreenInputState(3)
        _namedList = valueLabelList
        SetValueLabelTable(_namedList)
    End Sub

    Friend Sub New(ByVal owner As Form)
        InitializeComponent()
        StartPosition = FormStartPosition.Manual
        ChartHelpers.AlignFormTo(CType(3, ChartHelpers.WindowTarget), owner, Me)
        Text = StringTable.ReadString(487651)
        MoveTabControlsToPanel()
        SetScreenInputState(4)
        ' This constructor adds no leading entry, so an offset of 1 maps list 1 to list-box
        ' position 0.
        _indexOffset = 1
        _listMode = 2

        Dim grid As GrdFrm = AppHost.Forms.GetGrdForm()
        For listIndex As Integer = 1 To grid._exportOptions.NumLists
            ItemList.Items.Add(grid._exportOptions.Lists(listIndex).Name)
        Next
        If grid._exportOptions.NumLists > 0 Then
            ItemList.SelectedIndex = 0
            ' With at least one list, the first list is both selected and shown, so the selection
            ' and the table start out consistent.
            SetValueLabelTable(grid._exportOptions.Lists(1))
        End If
        ' Called whether or not any lists exist, so the controls are refreshed for an empty list
        ' box too.
        RefreshControls(Me)
    End Sub

End Class
End Namespace
