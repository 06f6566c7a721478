' Lets the user choose which rows and columns of the current data set to export: all of them, a
' typed subset, or for rows the active group-by filter. Load reads the saved choices and strings
' from GlobalSettings.CurrentDataSetInfo, lays out and captions the controls, then calls
' SetButtons to show only the inputs that match the checked radio buttons. CheckOneRowFilter and
' CheckColumnFilter parse the two text boxes whenever they change. They color invalid text red and
' set the shared ValueForSubset flags that enable Btn_OK. Btn_OK_Click validates again, writes the
' choices back to CurrentDataSetInfo and closes with DialogResult.OK.
Imports Reporting

Namespace ZENDEZO
Public Class ExportSubsetFrm
    ''' <summary>
    ''' Stays False until Load has finished. Without it, the CheckedChanged events raised while Load
    ''' checks the saved radio buttons would run SetButtons early.
    ''' </summary>
    Private DidInitialization As Boolean
    ''' <summary>
    ''' SuppressPopups and NoChangeOnTextBox hold a box code: 0 for the rows box, 1 for the columns
    ''' box, -1 for none. The mouse handlers compare them to decide whether a click selects all the
    ''' text.
    ''' </summary>
    Private SuppressPopups As Integer = -1
    Private NoChangeOnTextBox As Integer
    ''' <summary>
    ''' Messages from the last parse, shown by Btn_OK_Click when a typed subset is invalid. They are
    ''' empty when valid or when the subset is not in use.
    ''' </summary>
    Private RowError As String = ""
    Private ColumnError As String = ""
    ''' <summary>
    ''' Both flags must be True for Btn_OK to be enabled. They start False, so OK stays disabled
    ''' until both checks have run.
    ''' </summary>
    Private ValueForSubsetColumns, ValueForSubsetRows As Boolean

    ''' <summary>
    ''' Chosen by the caller. It sets the captions in Load and decides whether Btn_VarSel opens a
    ''' prompt.
    ''' </summary>
    Friend _exportTarget As AppEnums.ExportTarget
    ''' <summary>
    ''' _columnSelection tracks the row radio buttons (Off all, Mixed typed subset, On filter).
    ''' _rowSelection tracks the column radio buttons (Off all, Mixed subset).
    ''' </summary>
    Friend _columnSelection, _rowSelection As AppEnums.DefaultChoice


    Friend Sub New(ExportState As AppEnums.ExportTarget)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponents() call.
        _exportTarget = ExportState
    End Sub

    Private Sub ExportOrderAndSelectionFrm_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load

        'set form size
        Me.Height = 518 + 12
        'initialize Scaled Pixels drawing mode
        ImageFactory.RENLEVOPixelsInitialize(Me, False)
        ChartHelpers.AlignFormTo(3, GrdFrm, Me)

        If GlobalSettings.CurrentUserInfo.IsScaled Then
            Btn_VarSel.Image = ImageFactory.RENLEVOLoadHighResIcon(Btn_VarSel.Image, 1, True)
        End If

        _columnSelection = GlobalSettings.CurrentDataSetInfo.ExportSubsetSelected
        ' Without a filter that is both defined and active, the filter option is hidden.
        ' RB_SubsetRows moves into its slot, a saved On choice falls back to Off (all rows), and
        ' the row controls and form move up or shrink.
        If Not (GrdFrm._groupByDefinition.FilterDefined And GrdFrm._groupByDefinition.FilterActive) Then
            RB_SubsetRows.Top = RB_SubsetRowsFilter.Top
            RB_SubsetRowsFilter.Visible = False

            If (_columnSelection = AppEnums.DefaultChoice.On) Then
                'set it to do all of the rows
                _columnSelection = AppEnums.DefaultChoice.Off
            End If
            ' Measured after the move. If RB_AllRows.Top is 20 and the moved RB_SubsetRows.Top is
            ' 68, the row label and text box rise 48 pixels and the form becomes 48 pixels
            ' shorter.
            Dim UnderlineDiff As Integer = RB_SubsetRows.Top - RB_AllRows.Top
            Label_RowTitle.Top -= UnderlineDiff
            TextBox_ExportRows.Top -= UnderlineDiff
            Me.Height = Me.Height - UnderlineDiff

        Else
            ' The filter statement is cut to 75 characters by TruncateWithEllipsis so the label
            ' stays short.
            Label_Filter.Text = "The following Row ID columns were selected:" & ChartHelpers.TruncateWithEllipsis(GrdFrm._groupByDefinition.Filter.Statement, 75) & vbTab
        End If
        ' Both labels share one spot. SetButtons shows Label_RowTitle only with RB_SubsetRows
        ' checked and Label_Filter only with RB_SubsetRowsFilter checked.
        Label_Filter.Top = Label_RowTitle.Top


        ' ExportColumnSubsetSelected feeds _rowSelection, which drives the column radio buttons
        ' below.
        _rowSelection = GlobalSettings.CurrentDataSetInfo.ExportColumnSubsetSelected
        TextBox_ExportRows.Text = Trim(GlobalSettings.CurrentDataSetInfo.ExportSubsetRowString)
        TextBox_ExportColumns.Text = Trim(GlobalSettings.CurrentDataSetInfo.ExportSubsetExportString)

        ' Setting Checked raises CheckedChanged, but RB_SubsetAllowed ignores it because
        ' DidInitialization is still False.
        Select Case _columnSelection
            Case AppEnums.DefaultChoice.Off
                RB_AllRows.Checked = True
            Case AppEnums.DefaultChoice.Mixed
                RB_SubsetRows.Checked = True
            Case AppEnums.DefaultChoice.On
                RB_SubsetRowsFilter.Checked = True
        End Select
        ' On has no case here, so this block checks a column button only for Off or Mixed.
        Select Case _rowSelection
            Case AppEnums.DefaultChoice.Off
                RB_AllColumns.Checked = True
            Case AppEnums.DefaultChoice.Mixed
                RB_SubsetColumns.Checked = True
        End Select

        ' Only Failed and Completed recaption the controls; any other target keeps the designer
        ' text.
        Select Case _exportTarget
            Case AppEnums.ExportTarget.Failed
                Me.Text = "Export Data to CSV File"
                Panel_Rows.LabelText = StringTable.ReadString(389351)
                RB_AllRows.Text = "Export Data From All Rows"
                RB_SubsetRows.Text = "Export Data From Only the Selected Subset of Rows"
                RB_SubsetRowsFilter.Text = "Export Data From Only the Selected Subset of Rows Using a Filter"
                Label_RowTitle.Text = StringTable.ReadString(389575)
                Panel_Columns.LabelText = "Select Columns to Export to the CSV File"
                RB_AllColumns.Text = "Export Data From All Columns"
                RB_SubsetColumns.Text = "Export Data From Only the Selected Subset of Columns"
                Label_ColTitle.Text = "Enter a list of the Columns to Export."

            Case AppEnums.ExportTarget.Completed
                Me.Text = "Export Data to CSV File"
                Panel_Rows.LabelText = "Rows to Export"
                RB_AllRows.Text = "Export All Rows"
                RB_SubsetRows.Text = "Export Only the Selected Subset of Rows"
                RB_SubsetRowsFilter.Text = "Export Only the Selected Subset of Rows Using a Filter"
                Label_RowTitle.Text = StringTable.ReadString(389836)
                Panel_Columns.LabelText = "Columns to Export"
                RB_AllColumns.Text = "Export All Columns"
                RB_SubsetColumns.Text = "Export Only the Selected Subset of Columns"
                Label_ColTitle.Text = "Columns to Export:"
        End Select

        'set the button enable/disable
        SetButtons()
        ' Set after SetButtons, so only radio changes made by the user re-run it.
        DidInitialization = True
    End Sub

    ''' <summary>
    ''' Re-validates both boxes on every activation, so Btn_OK and the text colors match the current
    ''' text.
    ''' </summary>
    Private Sub ExportOrderAndSelectionFrm_Activated(sender As Object, e As System.EventArgs) Handles MyBase.Activated
        'check the filter string right away
        CheckColumnFilter()
        CheckOneRowFilter()
    End Sub

    ''' <summary>
    ''' Maps the checked buttons back to enum values. If no button in a group is checked, the value
    ''' from Load remains.
    ''' </summary>
    Private Sub Btn_OK_Click(sender As Object, e As System.EventArgs) Handles Btn_OK.Click
        If RB_AllRows.Checked Then
            _columnSelection = AppEnums.DefaultChoice.Off
        ElseIf RB_SubsetRows.Checked Then
            _columnSelection = AppEnums.DefaultChoice.Mixed
        ElseIf RB_SubsetRowsFilter.Checked Then
            _columnSelection = AppEnums.DefaultChoice.On
        End If
        If RB_AllColumns.Checked Then
            _rowSelection = AppEnums.DefaultChoice.Off
        ElseIf RB_SubsetColumns.Checked Then
            _rowSelection = AppEnums.DefaultChoice.Mixed
        End If

        ' Only typed subsets (Mixed) are re-parsed. On failure the error is shown and the dialog
        ' stays open with nothing saved; the filter choice (On) is not checked here.
        If _columnSelection = AppEnums.DefaultChoice.Mixed Then
            CheckOneRowFilter()
            If Not ValueForSubsetRows Then
                Dim Answer As System.Windows.Forms.DialogResult = MessageBox.Show(RowError, StringTable.ReadString(389923), MessageBoxButtons.OK, MessageBoxIcon.Hand)
                Exit Sub
            End If
        End If
        If _rowSelection = AppEnums.DefaultChoice.Mixed Then
            CheckColumnFilter()
            If Not ValueForSubsetColumns Then
                Dim Answer As System.Windows.Forms.DialogResult = MessageBox.Show(ColumnError, StringTable.ReadString(389954), MessageBoxButtons.OK, MessageBoxIcon.Hand)
                Exit Sub
            End If
        End If

        ' The Preference and Selected properties receive the same values, and the strings are
        ' saved trimmed, as Load reads them.
        GlobalSettings.CurrentDataSetInfo.ExportSubsetSelectedPreference = _columnSelection
        GlobalSettings.CurrentDataSetInfo.ExportColumnSubsetPreference = _rowSelection
        GlobalSettings.CurrentDataSetInfo.ExportSubsetSelected = _columnSelection
        GlobalSettings.CurrentDataSetInfo.ExportColumnSubsetSelected = _rowSelection
        GlobalSettings.CurrentDataSetInfo.ExportSubsetRowString = Trim(TextBox_ExportRows.Text)
        GlobalSettings.CurrentDataSetInfo.ExportSubsetExportString = Trim(TextBox_ExportColumns.Text)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub

    ''' <summary>
    ''' Marks the rows box (code 0) as entered, so its first click still selects all (see
    ''' MouseDown).
    ''' </summary>
    Private Sub TextBox_ExportRows_Enter(sender As Object, e As System.EventArgs) Handles TextBox_ExportRows.Enter
        'when tabbing in, select all the text
        NoChangeOnTextBox = 0
        CType(sender, TextBox).SelectAll()
    End Sub

    ''' <summary>
    ''' Shared by both boxes. After entering the rows box, NoChangeOnTextBox is 0 and SuppressPopups
    ''' is -1, so a press selects all. After MouseUp both are 0, so later presses leave the caret
    ''' where clicked.
    ''' </summary>
    Private Sub TextBox_Filter_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles TextBox_ExportColumns.MouseDown, TextBox_ExportRows.MouseDown
        If NoChangeOnTextBox <> SuppressPopups Then
            CType(sender, TextBox).SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' The first MouseUp copies the box code into SuppressPopups. The Else branch only runs when
    ''' NoChangeOnTextBox is already -1.
    ''' </summary>
    Private Sub TextBox_ExportRows_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles TextBox_ExportRows.MouseUp
        If NoChangeOnTextBox <> -1 Then
            SuppressPopups = 0
        Else
            NoChangeOnTextBox = -1
        End If
    End Sub
    ''' <summary>
    ''' Resetting to -1 makes the next entry into the box select all again.
    ''' </summary>
    Private Sub TextBox_ExportRows_Leave(sender As Object, e As System.EventArgs) Handles TextBox_ExportRows.Leave
        SuppressPopups = -1
    End Sub

    Private Sub TextBox_ExportRows_TextChanged(sender As Object, e As System.EventArgs) Handles TextBox_ExportRows.TextChanged
        'check the filter string right away
        CheckOneRowFilter()
    End Sub

    ''' <summary>
    ''' Same scheme as the rows box, using code 1.
    ''' </summary>
    Private Sub TextBox_ExportColumns_Enter(sender As Object, e As System.EventArgs) Handles TextBox_ExportColumns.Enter
        'when tabbing in, select all the text
        NoChangeOnTextBox = 1
        CType(sender, TextBox).SelectAll()
    End Sub

    Private Sub TextBox_ExportColumns_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles TextBox_ExportColumns.MouseUp
        If NoChangeOnTextBox <> -1 Then
            SuppressPopups = 1
        Else
            NoChangeOnTextBox = -1
        End If
    End Sub

    Private Sub TextBox_ExportColumns_Leave(sender As Object, e As System.EventArgs) Handles TextBox_ExportColumns.Leave
        SuppressPopups = -1
    End Sub

    Private Sub TextBox_ExportColumns_TextChanged(sender As Object, e As System.EventArgs) Handles TextBox_ExportColumns.TextChanged
        'check the filter string right away
        CheckColumnFilter()
    End Sub

    ''' <summary>
    ''' PerformClick raises Click only when the button can be selected. Btn_VarSel is visible only
    ''' with RB_SubsetColumns checked, like this box.
    ''' </summary>
    Private Sub TextBox_ExportColumns_DoubleClick(sender As Object, e As System.EventArgs) Handles TextBox_ExportColumns.DoubleClick
        Btn_VarSel.PerformClick()
    End Sub


    Private Sub Btn_VarSel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_VarSel.Click

        ' Only Failed and Cancelled open the prompt, passing the current column text and this
        ' form. Completed and other targets do nothing.
        Select Case _exportTarget
            Case AppEnums.ExportTarget.Failed
                Dim Dialog_OK As Boolean = VarSelFrm.PromptForVariable(TextBox_ExportColumns.Text, True, False, "The following Row ID variables were selected? " + vbCrLf + "Press OK to select them or press Cancel to go back and make a different selection." + vbCrLf + "Any columns listed as a column ID will also be selected and uncheck able.", "", Me)

            Case AppEnums.ExportTarget.Cancelled
                Dim Dialog_OK As Boolean = VarSelFrm.PromptForVariable(TextBox_ExportColumns.Text, True, False, "Choose a subset of rows to select for the Export order subset.", "", Me)

        End Select


    End Sub

    ''' <summary>
    ''' Handles all five radio buttons, since any change alters which inputs apply.
    ''' </summary>
    Private Sub RB_SubsetAllowed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RB_AllColumns.CheckedChanged, RB_SubsetColumns.CheckedChanged, RB_AllRows.CheckedChanged, RB_SubsetRows.CheckedChanged, RB_SubsetRowsFilter.CheckedChanged
        If DidInitialization Then
            SetButtons()
        End If


    End Sub

    ''' <summary>
    ''' set the panels according to the current selections
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetButtons()

        ' Each subset input is visible only while its own radio button is checked.
        Label_RowTitle.Visible = RB_SubsetRows.Checked
        TextBox_ExportRows.Visible = RB_SubsetRows.Checked
        Label_Filter.Visible = RB_SubsetRowsFilter.Checked

        Label_ColTitle.Visible = RB_SubsetColumns.Checked
        TextBox_ExportColumns.Visible = RB_SubsetColumns.Checked
        Btn_VarSel.Visible = RB_SubsetColumns.Checked


        ' Each check recomputes Btn_OK from both flags, so the second call gives the final state
        ' once both flags are current.
        CheckOneRowFilter()
        CheckColumnFilter()

    End Sub

    ''' <summary>
    ''' Validates the column list only when RB_SubsetColumns is checked; otherwise columns count as
    ''' valid. It updates ValueForSubsetColumns, ColumnError, the text color and Btn_OK.
    ''' </summary>
    Private Sub CheckColumnFilter()
        'this does not actually change the filter, just checks for errors
        Dim VarList() As Integer
        Dim VarNum As Integer
        Dim Topic As Integer

        If (RB_SubsetColumns.Checked) Then
            ReDim VarList(0)
            ColumnError = ""
            Topic = 0
            ' The result is judged from VarNum and ColumnError after the call. ReDim gives the
            ' parser a one-element VarList each time.
            SpecParser.ParseIndexList(Topic, Trim(TextBox_ExportColumns.Text), GlobalSettings.FirstRowIndex, VarNum, VarList, True, ColumnError)
            ValueForSubsetColumns = (VarNum >= 1 And (ColumnError = ""))

            ' Runs after the flag is set, so a zero count only replaces the message; the flag is
            ' already False.
            If (VarNum = 0) Then
                ColumnError = "The value entered here must be a list of columns. "
            End If

            'if there is an error, let them know
            If (ValueForSubsetColumns) Then
                TextBox_ExportColumns.ForeColor = SystemColors.ControlText
            Else
                TextBox_ExportColumns.ForeColor = Color.Red
            End If
        Else
            ValueForSubsetColumns = True
            ColumnError = ""
        End If
        ' Uses the rows flag as last set by CheckOneRowFilter.
        Btn_OK.Enabled = ValueForSubsetColumns And ValueForSubsetRows

    End Sub


    ''' <summary>
    ''' Same pattern as CheckColumnFilter for the typed row subset, parsed with ParseBoundsPairs.
    ''' IncludeRowID is passed as 0, with a fresh one-element VariableDimensions buffer.
    ''' </summary>
    Private Sub CheckOneRowFilter()

        Dim VariableDimensions() As Integer

        If (RB_SubsetRows.Checked) Then
            Dim VarNum As Integer
            Dim VarList() As Integer = New Integer(0) {}

            ReDim VariableDimensions(0)
            RowError = ""
            Dim IncludeRowID As Integer = 0
            Dim InputStr As String = Trim(TextBox_ExportRows.Text)
            SpecParser.ParseBoundsPairs(IncludeRowID, InputStr, VarNum, VarList, _
                                  VariableDimensions, True, RowError)

            ' Valid only with at least one entry and no parser error.
            ValueForSubsetRows = (VarNum >= 1 And (RowError = ""))
            If (VarNum = 0) Then
                RowError = "The value entered here must be a filter. "
            End If
            If (ValueForSubsetRows) Then
                TextBox_ExportRows.ForeColor = SystemColors.ControlText
            Else
                TextBox_ExportRows.ForeColor = Color.Red
            End If
        Else
            ' The all-rows and filter choices need no text, so they always count as valid.
            ValueForSubsetRows = True
            RowError = ""
        End If
        ' Uses the columns flag as last set by CheckColumnFilter.
        Btn_OK.Enabled = ValueForSubsetColumns And ValueForSubsetRows


    End Sub

End Class
End Namespace
