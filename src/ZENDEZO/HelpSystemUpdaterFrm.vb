' Designer-generated part of a Windows Forms dialog that declares its RenlevoControls buttons,
' labels and headings as WithEvents fields, along with a block of private string fields. The
' constructor calls InitializeComponent, which creates seven ButtonNC controls under layout
' suspension. It stacks them down the left edge at x 10, from y 10 to 190 in 30-pixel steps,
' inside a 170 by 230 client area. Dispose frees the component container before handing off to the
' base form.
Imports RenlevoControls

Namespace ZENDEZO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class HelpSystemUpdaterFrm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses elsewhere in the partial class bind to these controls, and
    ''' assigning a new instance moves those handlers onto it.
    ''' </summary>
    Friend WithEvents Btn_CombineIndexes As RenlevoControls.ButtonNC
    Friend WithEvents Btn_UpdateChapterIndex As RenlevoControls.ButtonNC
    Friend WithEvents Btn_UpdateIndex As RenlevoControls.ButtonNC
    Friend WithEvents PanelLabelTop1 As RenlevoControls.PanelLabelTop
    Friend WithEvents LabelNC1 As RenlevoControls.LabelNC
    Friend WithEvents HeadingUnderline1 As RenlevoControls.HeadingUnderline
    Friend WithEvents LabelNC2 As RenlevoControls.LabelNC
    Friend WithEvents HeadingUnderline2 As RenlevoControls.HeadingUnderline
    Friend WithEvents HeadingUnderline3 As RenlevoControls.HeadingUnderline
    Friend WithEvents LabelNC3 As RenlevoControls.LabelNC
    Friend WithEvents Btn_SetupHelpFiles As RenlevoControls.ButtonNC
    Friend WithEvents HeadingUnderline4 As RenlevoControls.HeadingUnderline
    Friend WithEvents LabelNC4 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC5 As RenlevoControls.LabelNC
    Friend WithEvents Btn_CopyPDF As RenlevoControls.ButtonNC
    Friend WithEvents HeadingUnderline5 As RenlevoControls.HeadingUnderline
    Friend WithEvents Btn_WebsitePDFCode As RenlevoControls.ButtonNC
    Friend WithEvents Btn_WebsiteProcCode As RenlevoControls.ButtonNC

    Private _lastIndexFile As String
    Private _helpFolder As String
    Private _stringValue05 As String
    Private _stringValue06 As String
    Private _stringValue07 As String
    ''' <summary>
    ''' Fields with an empty-string initializer start as "" rather than Nothing, so string calls on
    ''' them before assignment do not fail; the uninitialized ones start as Nothing.
    ''' </summary>
    Private _stringValue08 As String = ""
    Private _stringValue09 As String = ""
    Private _stringValue10 As String = ""
    Private _stringValue11 As String = ""
    Private _stringValue12 As String = ""
    Private _stringValue13 As String = ""
    Private _indexFileName As String
    Private _stringValue15 As String = ""
    Private _stringValue16 As String = ""
    Private _stringValue17 As String = ""
    Private _stringValue18 As String = ""
    Private _chapterName As String
    Private _chapterSetupName As String
    Private FirstIndexFilter As String
    Private FirstTopicFilter As String
    Private _setupName As String
    Private SecondIndexFilter As String
    Private SecondTopicFilter As String
    Private _stringValue26 As String
    Private _stringValue27 As String
    Private _stringValue28 As String
    Private _stringValue29 As String
    Private _stringValue30 As String
    Private _stringValue31 As String

#Region "Create Show, and Dispose of this form"

    ''' <summary>
    ''' InitializeComponent must run here before the form is shown, since it is what creates and
    ''' positions the buttons.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

    End Sub

#End Region


#Region "Dispose of this form when done"

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally guarantees the base form's cleanup still runs even if disposing the container
        ' throws.
        Try
            ' disposing is False on the finalizer path, where managed objects such as the
            ' container must be left alone.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

#End Region


    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.CheckButton = New RenlevoControls.ButtonNC()
        Me.NotNowButton = New RenlevoControls.ButtonNC()
        Me.ProceedButton = New RenlevoControls.ButtonNC()
        Me.InstallButton = New RenlevoControls.ButtonNC()
        Me.ReviewButton = New RenlevoControls.ButtonNC()
        Me.SkipButton = New RenlevoControls.ButtonNC()
        Me.LaterButton = New RenlevoControls.ButtonNC()
        Me.SuspendLayout()
        '
        'CheckButton
        '
        Me.CheckButton.Name = "CheckButton"
        Me.CheckButton.Location = New System.Drawing.Point(10, 10)
        Me.Controls.Add(Me.CheckButton)
        '
        'NotNowButton
        '
        Me.NotNowButton.Name = "NotNowButton"
        Me.NotNowButton.Location = New System.Drawing.Point(10, 40)
        Me.Controls.Add(Me.NotNowButton)
        '
        'ProceedButton
        '
        Me.ProceedButton.Name = "ProceedButton"
        Me.ProceedButton.Location = New System.Drawing.Point(10, 70)
        Me.Controls.Add(Me.ProceedButton)
        '
        'InstallButton
        '
        Me.InstallButton.Name = "InstallButton"
        Me.InstallButton.Location = New System.Drawing.Point(10, 100)
        Me.Controls.Add(Me.InstallButton)
        '
        'ReviewButton
        '
        Me.ReviewButton.Name = "ReviewButton"
        Me.ReviewButton.Location = New System.Drawing.Point(10, 130)
        Me.Controls.Add(Me.ReviewButton)
        '
        'SkipButton
        '
        Me.SkipButton.Name = "SkipButton"
        Me.SkipButton.Location = New System.Drawing.Point(10, 160)
        Me.Controls.Add(Me.SkipButton)
        '
        'LaterButton
        '
        Me.LaterButton.Name = "LaterButton"
        Me.LaterButton.Location = New System.Drawing.Point(10, 190)
        Me.Controls.Add(Me.LaterButton)
        '
        'HelpSystemUpdaterFrm
        '
        Me.ClientSize = New System.Drawing.Size(170, 230)
        Me.Name = "HelpSystemUpdaterFrm"
        Me.ResumeLayout(False)
    End Sub
End Class
End Namespace
