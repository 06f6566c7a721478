' Shows a question with two radio-button choices in a dialog that closes with OK or Cancel as its
' DialogResult. The parameterized constructor fills in the texts, preselects one choice, and sizes
' the form from the control widths and an optional note, and the first Load then centers it.
Imports RenlevoControls
Imports Reporting
Namespace ZENDEZO
Public NotInheritable Class ChoiceFrm
    Dim ff As Boolean

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
    End Sub

    Public Sub New(ByVal Choice1 As String, ByVal Choice2 As String, ByVal Question As String, ByVal FormCaption As String, Optional ByVal Note As String = "", Optional ByVal ChoiceCheckedAtStartup As Integer = 1)

        ' Add any initialization after the InitializeComponent() call.
        InitializeComponent()
        Me.RB_Choice1.Text = Choice1
        Me.RB_Choice2.Text = Choice2
        Label_Question.Text = Question
        ' Any value other than 1, such as 0 or 2, preselects the second choice.
        If ChoiceCheckedAtStartup = 1 Then Me.RB_Choice1.Checked = True Else Me.RB_Choice2.Checked = True
        Me.Text = FormCaption

        Dim maxw As Integer = SpecialFunctions.MeasureWidth(RB_Choice1.Width, RB_Choice2.Width) + RB_Choice1.Left
        maxw = SpecialFunctions.MeasureWidth(maxw, Label_Question.Width + Label_Question.Left)
        ' Panel padding on both sides plus three times the question's left offset gives the side
        ' margins.
        Me.Width = Me.PanelFormBack1.Padding.Left + Me.PanelFormBack1.Padding.Right + maxw + 3 * Label_Question.Left

        If Note <> "" Then
            Label_Note.Visible = True
            Label_Note.Text = Note
            ' A height of 0 leaves height unlimited, so a long note wraps at the question's width
            ' and the form grows by its height plus 10.
            Label_Note.MaximumSize = New Size(Me.Label_Question.Width, 0)
            Me.Height = Me.Height + Label_Note.Height + 10
        Else
            Label_Note.Visible = False
        End If
    End Sub 'New

    Private Sub ChoiceFrm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Setting the flag afterward means only the first Load centers the form.
        If Not ff Then ImageFactory.myCenterFormOnDesktop(Me, False)
        ff = True
    End Sub

    Private Sub Btn_OK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_OK.Click
        ' Setting DialogResult before Close passes the outcome to a ShowDialog caller.
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Btn_Cancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
End Namespace
