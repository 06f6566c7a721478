' Edits one line of note text in a dialog with three modes, each chosen by the public entry method
' called before showing it. In column mode the active column's note is read into the box, and on
' OK a changed note is applied through the grid form's undo manager. In title mode OK writes the
' dataset header name directly. In plain mode the caller's string is replaced only when the dialog
' closes with OK.
Imports Reporting

Namespace ZENDEZO
Public Class NoteFrm

    Private FormLoaded As Boolean       'Set to true when loaded
    ''' <summary>
    ''' Holds the active column number in column mode and 0 in the other modes.
    ''' </summary>
    Friend _resultValue As Integer

    ''' <summary>
    ''' Defaults to True, so a dialog shown without an entry method opens in column mode when Load
    ''' runs SetNote.
    ''' </summary>
    Friend _allowEdit As Boolean = True
    ''' <summary>
    ''' Read only when _allowEdit is False: True makes OK write the dataset title.
    ''' </summary>
    Private DoUndo As Boolean
    ''' <summary>
    ''' Column info as read from the sheet; its Note is the baseline for spotting a change.
    ''' </summary>
    Private VarType As AppEnums.VarInfoType

    Private Sub NoteFrm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        FormLoaded = False
        ' Lays out the controls, then centres the dialog over the grid form.
        ImageFactory.PerformLayilCtrls(Me, False)
        Dim Factory As AppHost.FormFactory = AppHost.Forms
        Dim GrdForm As Form = Factory.GetGrdForm()
        ChartHelpers.AlignFormTo(ChartHelpers.WindowTarget.CenterOverParent, GrdForm, Me)
        Factory.SetGrdForm(CType(GrdForm, GrdFrm))
        SetNote()
        FormLoaded = True
    End Sub

    Private Sub Interface_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Puts the caret in the box without leaving the loaded text highlighted.
        Dim Result As Boolean = TextBoxNote.Focus
        TextBoxNote.DeselectAll()
    End Sub

    Private Sub Btn_OK_Click(sender As Object, e As EventArgs) Handles ButtonOk.Click

        If _allowEdit Then                                        'If Not, editing other note
            PerformUndo_VarNote()
        Else
            If DoUndo Then                              'Record Dataset Description
                ' Compares trimmed text, so added spaces alone do not count as an edit.
                If GlobalSettings.CurrentFileInfoType.Header.Name <> Trim$(TextBoxNote.Text) Then
                    GlobalSettings.CurrentFileInfoType.Header.Name = Trim(TextBoxNote.Text)
                    GlobalSettings.SelectedRowIndex = 1 : GlobalSettings.ShowGridLines = True
                End If
            End If
        End If

        Application.DoEvents()
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles ButtonCancel.Click
        Me.Close()
    End Sub

    Private Sub SetNote()             'Set up the note
        If _allowEdit Then
            _resultValue = ProcDataHelpers.GetActiveColumnNumber()
            ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Seven, _resultValue, VarType)
            TextBoxNote.Text = VarType.Note
            ' For example, column 3 gives "Note for 3: " followed by the quoted column name, cut
            ' to 20 characters.
            Underline.LabelText = "Note for " & _resultValue & ": " & ListSamples.Quote(ChartHelpers.TruncateToDefaultLength(GlobalSettings.ColumnNames(_resultValue), 20), False) & ""
            LabelNote.Text = "Note:"
        End If
    End Sub

    Private Sub PerformUndo_VarNote()
        Dim NewVarInfo As New AppEnums.VarInfoType
        NewVarInfo.Note = Trim$(TextBoxNote.Text)
        ' An unchanged note records no undo action, so an OK that changes nothing leaves the undo
        ' history as it was.
        If NewVarInfo.Note <> VarType.Note Then
            Dim EditVarInfoUndo As New RangeUndoAction(AppEnums.SettingKey.Seven, _resultValue, NewVarInfo)  'Init Undo variable
            Dim Result As Boolean = AppHost.Forms.GetGrdForm().PreviewSpread.UndoManager.PerformUndoAction(EditVarInfoUndo)
        End If
    End Sub

    Public Sub EditVarInfoNote()
        _allowEdit = True
        _resultValue = ProcDataHelpers.GetActiveColumnNumber()
        DoUndo = False
        LabelNote.Text = "Note:"
        ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Seven, _resultValue, VarType)
        Underline.LabelText = "Note for " & _resultValue & ": " & ListSamples.Quote(ChartHelpers.TruncateToDefaultLength(GlobalSettings.ColumnNames(_resultValue), 20), False) & ""
        TextBoxNote.Text = VarType.Note
        LabelInfo.Text = "The specific note for this variable."
        Dim Result As DialogResult = Me.ShowDialog
    End Sub

    Public Sub EditNote(ByRef Note As String, Title As String, Label As String)
        _allowEdit = False
        _resultValue = 0
        DoUndo = False
        LabelTitle.Text = Title
        Underline.LabelText = Title
        LabelNote.Text = Label
        TextBoxNote.Text = Note
        LabelInfo.Text = "A note for the dataset in general, unrelated to any variables."
        ' On Cancel the caller's Note is left as it was.
        If Me.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            Note = Trim$(TextBoxNote.Text)
        End If
    End Sub

    Public Sub EditDatabaseDescription()
        _allowEdit = False     'Editing Database Title
        _resultValue = 0
        DoUndo = True
        LabelTitle.Text = "Edit the Title of the Current Dataset"
        Underline.LabelText = "Title for the Current Dataset: " & ListSamples.Quote(GlobalSettings.CurrentFileInfoType.Name(4), False)
        LabelNote.Text = "Description"
        TextBoxNote.Text = GlobalSettings.CurrentFileInfoType.Header.Name
        LabelInfo.Text = "A descriptive title for the dataset."
        _resultValue = 0
        ChartHelpers.ShowAndRestoreForm(Me)
    End Sub

    Private Sub NoteFrm_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' A height of 0 means no height limit, so the info label wraps to the text box width and
        ' keeps its full height.
        LabelInfo.MaximumSize = New Size(TextBoxNote.Width, 0)
    End Sub
End Class
End Namespace
