' Modal dialog that edits a name, or a name plus a description, and hands the edited text back
' through ByRef arguments. Each shared Show function builds the form with the matching
' constructor, positions it over the given parent form, shows it modally, and copies the trimmed
' text back only when the user confirms. The constructors lay out the controls at run time: the
' text boxes start after the label column, move 15 scaled units further right when user scaling is
' on, and set the form width. When the form is shown, the name text is selected and focused.
Namespace ZENDEZO
Public NotInheritable Class EditNameDescFrm

    Dim CaptionsFlag As Boolean

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click

        ' ShowDialog in the caller returns this value, so Cancel here makes the Show functions
        ' leave the caller's strings unchanged.
        Me.DialogResult = DialogResult.Cancel

        Me.Close()
    End Sub

    Private Sub Btn_OK_Click(sender As Object, e As EventArgs) Handles Btn_OK.Click

        Me.DialogResult = DialogResult.OK

        Me.Close()

    End Sub


    ''' <summary>
    ''' Constructor that most users will use.
    ''' </summary>
    ''' <param name="Name">Current name.</param>
    ''' <param name="Description">Current description.</param>
    ''' <param name="NameCaption">Name label caption.</param>
    ''' <param name="DescCaption">Description Label caption.</param>
    ''' <param name="FormCaption">Windows form captin.</param>
    ''' <param name="MultilineDesc">The description can have many lines of text if true.</param>
    Public Sub New(ByVal Name As String, ByVal Description As String, ByVal NameCaption As String, ByVal DescCaption As String, ByVal FormCaption As String, ByVal MultilineDesc As Boolean)

        ' This call is required by the designer.
        InitializeComponent()

        TB_Name.Text = Name
        TB_Description.Text = Description
        Label_Name.Text = NameCaption
        Label_Description.Text = DescCaption
        Me.Text = FormCaption
        TB_Description.Multiline = MultilineDesc
        ' A multiline description needs a taller form, 250 scaled units against 217 for a single
        ' line.
        If MultilineDesc = True Then
            Me.Height = Reporting.ImageFactory.ScaleY(250)
        Else
            Me.Height = Reporting.ImageFactory.ScaleY(217)
        End If
        ' Boxes start after the wider of the two labels, e.g. label left 10, widths 60 and 90,
        ' margin 3 gives 10 + 90 + 3 = 103.
        TB_Name.Left = Label_Name.Left + Reporting.SpecialFunctions.Max(Label_Name.Width, Label_Description.Width) + TB_Name.Margin.Right
        If Reporting.GlobalSettings.CurrentUserInfo.IsScaled Then
            TB_Name.Left += Reporting.ImageFactory.ScaleX(15)
        End If
        ' Keeps both text boxes in one aligned column.
        TB_Description.Left = TB_Name.Left



        ' Width example: padding 5 and 5, box left 103, box width 200, label left 10 gives 5 + 103
        ' + 200 + 20 + 5 = 333, an equal gap on both sides.
        Me.Width = Me.PanelFormBack1.Padding.Left + TB_Name.Left + TB_Name.Width + 2 * Label_Name.Left + Me.PanelFormBack1.Padding.Right
        ' Manual start position lets the location set by the Show functions stand when the form
        ' opens.
        Me.StartPosition = FormStartPosition.Manual
        Me.BackColor = Reporting.GlobalSettings.DefaultBorder.BackColor

    End Sub




    ''' <summary>
    ''' Name-only layout; the description label and box are hidden and the form is shorter.
    ''' </summary>
    Public Sub New(ByVal Name As String, ByVal NameCaption As String, ByVal FormCaption As String)

        ' This call is required by the designer.
        InitializeComponent()

        TB_Name.Text = Name
        Label_Name.Text = NameCaption
        Me.Text = FormCaption
        Me.Height = Reporting.ImageFactory.ScaleY(170)
        ' Pressing Enter confirms the dialog like the OK button.
        Me.AcceptButton = Btn_OK
        Me.BackColor = Reporting.GlobalSettings.DefaultBorder.BackColor
        Label_Description.Visible = False
        TB_Description.Visible = False
        TB_Name.Left = Label_Name.Right + TB_Name.Margin.Left
        If Reporting.GlobalSettings.CurrentUserInfo.IsScaled Then
            TB_Name.Left += Reporting.ImageFactory.ScaleX(15)
        End If
        Me.Width = Me.PanelFormBack1.Padding.Left + TB_Name.Left + TB_Name.Width + 2 * Label_Name.Left + Me.PanelFormBack1.Padding.Right
        Me.StartPosition = FormStartPosition.Manual

    End Sub

    Private Sub EditNameDescFrm_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' Selecting all text lets the user's first keystroke replace the old name.
        TB_Name.SelectAll()

        Dim temp As Boolean
        temp = TB_Name.Focus()

    End Sub
    ''' <summary>
    ''' For users that only wish to change the name, and there is no description.
    ''' </summary>
    ''' <param name="Name">Name to change.</param>
    ''' <param name="NameCaption">Name caption.</param>
    ''' <param name="FormCaption">Form caption.</param>
    ''' <param name="Form">Form result occurs over.</param>
    ''' <returns>DialogResult.OK if user clicks ok button.</returns>
    Friend Shared Function ShowNameDialog(ByRef Name As String, ByVal NameCaption As String, ByVal FormCaption As String, Form As Form) As DialogResult

        ' Starts as Cancel so any close other than OK returns Cancel and leaves Name untouched.
        Dim AnswerForm As DialogResult = DialogResult.Cancel

        Dim ENDF As New EditNameDescFrm(Name, NameCaption, FormCaption)
        Reporting.ImageFactory.CenterControlG(ENDF, False)

        ' Positioning happens before ShowDialog so the dialog opens centred over Form.
        Reporting.ChartHelpers.AlignFormTo(Reporting.ChartHelpers.WindowTarget.CenterOverParent, Form, ENDF)

        If ENDF.ShowDialog() = DialogResult.OK Then
            ' Leading and trailing spaces are removed before the caller sees the name.
            Name = Trim(ENDF.TB_Name.Text)

            AnswerForm = DialogResult.OK
        End If

        ' Text is read before Dispose, because the controls are released after this call.
        ENDF.Dispose()
        Return AnswerForm
    End Function

    Friend Shared Function ShowNameDescDialog(ByRef Name As String, ByRef Description As String, ByVal NameCaption As String, ByVal DescCaption As String, ByVal FormCaption As String, ByVal MultilineDesc As Boolean, Form As Form) As DialogResult

        Dim AnswerForm As DialogResult = DialogResult.Cancel

        Dim ENDF As New EditNameDescFrm(Name, Description, NameCaption, DescCaption, FormCaption, MultilineDesc)
        Reporting.ImageFactory.CenterControlG(ENDF, False)

        Reporting.ChartHelpers.AlignFormTo(Reporting.ChartHelpers.WindowTarget.CenterOverParent, Form, ENDF)

        If ENDF.ShowDialog() = DialogResult.OK Then
            Name = Trim(ENDF.TB_Name.Text)
            ' Name and description are written back together, only on OK.
            Description = Trim(ENDF.TB_Description.Text)
            AnswerForm = DialogResult.OK
        End If

        ENDF.Dispose()
        Return AnswerForm
    End Function

End Class

End Namespace
