' Dialog for viewing and editing the variable name and label of one grid column. The constructor
' takes the column number, where 0 means the active column, and a flag that picks which edit box
' gets focus. On load the column's current info is read into VI and shown twice: read-only as the
' old values, and editable as the new ones. On OK the trimmed edits are compared with VI, and only
' a real change is sent through the grid's undo manager.
Imports  RenlevoControls
Imports  Reporting

Namespace  ZENDEZO
Public NotInheritable Class  NameLabelFrm

    Dim  SuppressEvents As Boolean

    ''' <summary>
    ''' Column being edited; 0 is replaced by the active column in UpdateLabelsAndValues.
    ''' </summary>
    Friend _editIndex As Integer
    ''' <summary>
    ''' Values read at load time; Handle_OK compares the edits against these to detect a change.
    ''' </summary>
    Dim  VI As AppEnums.VarInfoType
    Friend  _hasChanges As Boolean
    Friend  _isLocked As Boolean

    Sub  New(Column As Integer, HighlightVarName As Boolean)
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _editIndex= Column
        _hasChanges= HighlightVarName

    End Sub

    Private  Sub  NameLabelFrm_Load(sender As Object, e As EventArgs) Handles  MyBase.Load
        SuppressEvents= False

        Dim  Dlg_NoFocus As Boolean  = True
        ImageFactory.MakeFormTopMost(Me, Dlg_NoFocus)

        ChartHelpers.AlignFormTo(ChartHelpers.WindowTarget.VarsInfo, My.Forms.GrdFrm, Me )

        ChartHelpers.SetTextBoxMode(TextBox_VarNameOld, ChartHelpers.TextBoxMode.[ReadOnly])
        ChartHelpers.SetTextBoxMode(TextBox_VarLabelOld, ChartHelpers.TextBoxMode.[ReadOnly])

        UpdateLabelsAndValues()

        SuppressEvents= True
    End Sub

    Private  Sub   NameLabelFrm2_Shown(sender As Object, e As EventArgs) Handles  MyBase.Shown

        ' The constructor's HighlightVarName flag lands here: True focuses the name box, False
        ' focuses the label box.
        If _hasChanges Then
            TextBox_VarName.SelectAll()
            TextBox_VarName.Focus()
        Else
            TextBox_VarLabel.SelectAll()
            TextBox_VarLabel.Focus()
        End If
    End Sub

    Private  Sub  Btn_OK_Click(sender As Object, e As EventArgs) Handles  Btn_OK.Click
        ' Changes are applied before DialogResult is set; Cancel only closes, so nothing is
        ' written.
        Handle_OK()
        Application.DoEvents()
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private  Sub  Btn_Cancel_Click(sender As Object, e As EventArgs) Handles  Btn_Cancel.Click
        Me.Close()
    End Sub

    Private  Sub  UpdateLabelsAndValues()
        If _editIndex= 0 Then _editIndex= ProcDataHelpers.GetActiveColumnNumber()

        Call  ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Minus1, _editIndex, VI)
        Dim  V As  String= VI.Name
        ' "(missing)" appears only in the read-only boxes, while the editable boxes get the raw
        ' value, so an empty name stays empty.
        If V = "" Then V= "(missing)"
        TextBox_VarNameOld.Text= V

        V= VI.Label
        If V= "" Then V= "(missing)"
        TextBox_VarLabelOld.Text= V

        TextBox_VarName.Text= VI.Name
        TextBox_VarLabel.Text= VI.Label

        If Not _isLocked then
            Me.HeadingUnderline_VarName.LabelText= "Change Variable Name/Label Column " & _editIndex
            Me.HeadingUnderline_VarLabel.LabelText= "Variable Label" & _editIndex
        Else
            Me.Text = "Change Variable Name/Label Column " & _editIndex
        End If

    End Sub

    Private  Sub Handle_OK()
        Dim  VINew As New  AppEnums.VarInfoType


        VINew.Name = Trim(TextBox_VarName.Text)

        Dim RecIsChanged As Boolean 

        ' Trimming means an edit like " Age " against a stored "Age" counts as unchanged.
        If VINew.Name <> VI.Name Then RecIsChanged = True

        VINew.Label = Trim(TextBox_VarLabel.Text)

        If VINew.Label <> VI.Label Then RecIsChanged = True
        If RecIsChanged Then
            ' Both fields go into one action, so the new name and label are applied through the
            ' undo manager together.
            Dim  UndoAction As New RangeUndoAction(AppEnums.SettingKey.Zero, _editIndex, VINew)
            Dim  UndoStatus As Boolean = My.Forms.GrdFrm.PreviewSpread.UndoManager.PerformUndoAction(UndoAction)
        End If

    End Sub

    Private  Sub   Btn_Video_Name_Click(sender As Object, e As EventArgs) Handles  Btn_Video_Name.Click
        HelpMenuHandlers.OpenHelpTarget(HelpMenuHandlers.HelpTarget.KnownIssues)

    End Sub

    Private  Sub   Btn_Video_Label_Click(sender As Object, e As EventArgs) Handles  Btn_Video_Label.Click
        HelpMenuHandlers.OpenHelpTarget(HelpMenuHandlers.HelpTarget.Samples)

    End Sub

End Class
End Namespace
