Imports RenlevoControls

Namespace ZENDEZO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class HelpSystemUpdaterFrm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Assigning any of these WithEvents fields moves its Handles-clause event handlers onto the
    ''' new control, so they should be replaced only as a whole control, not nulled while handlers
    ''' are expected.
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
    ''' Only these string fields and 15 through 18 start as empty strings; the others start as
    ''' Nothing until assigned.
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
    ''' Code added here must follow InitializeComponent, because the control fields are Nothing
    ''' until it runs.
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
        Try
            ' When disposing is False, other managed objects must not be touched, and _components
            ' may be Nothing.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            ' This runs in Finally so the base form is disposed even if disposing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

#End Region


    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Btn_CombineIndexes = New RenlevoControls.ButtonNC()
        Me.Btn_UpdateChapterIndex = New RenlevoControls.ButtonNC()
        Me.Btn_UpdateIndex = New RenlevoControls.ButtonNC()
        Me.PanelLabelTop1 = New RenlevoControls.PanelLabelTop()
        Me.LabelNC1 = New RenlevoControls.LabelNC()
        Me.HeadingUnderline1 = New RenlevoControls.HeadingUnderline()
        Me.LabelNC2 = New RenlevoControls.LabelNC()
        Me.HeadingUnderline2 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline3 = New RenlevoControls.HeadingUnderline()
        Me.LabelNC3 = New RenlevoControls.LabelNC()
        Me.Btn_SetupHelpFiles = New RenlevoControls.ButtonNC()
        Me.HeadingUnderline4 = New RenlevoControls.HeadingUnderline()
        Me.LabelNC4 = New RenlevoControls.LabelNC()
        Me.LabelNC5 = New RenlevoControls.LabelNC()
        Me.Btn_CopyPDF = New RenlevoControls.ButtonNC()
        Me.HeadingUnderline5 = New RenlevoControls.HeadingUnderline()
        Me.Btn_WebsitePDFCode = New RenlevoControls.ButtonNC()
        Me.Btn_WebsiteProcCode = New RenlevoControls.ButtonNC()
        Me.CheckButton = New RenlevoControls.ButtonNC()
        Me.NotNowButton = New RenlevoControls.ButtonNC()
        Me.ProceedButton = New RenlevoControls.ButtonNC()
        Me.TopPanel = New RenlevoControls.PanelLabelTop()
        Me.TitleLabel = New RenlevoControls.LabelNC()
        Me.HeaderUnderline = New RenlevoControls.HeadingUnderline()
        Me.VersionLabel = New RenlevoControls.LabelNC()
        Me.FooterUnderline = New RenlevoControls.HeadingUnderline()
        Me.TitleUnderline = New RenlevoControls.HeadingUnderline()
        Me.StatusLabel = New RenlevoControls.LabelNC()
        Me.InstallButton = New RenlevoControls.ButtonNC()
        Me.SubtitleUnderline = New RenlevoControls.HeadingUnderline()
        Me.PathLabel = New RenlevoControls.LabelNC()
        Me.MessageLabel = New RenlevoControls.LabelNC()
        Me.ReviewButton = New RenlevoControls.ButtonNC()
        Me.SectionUnderline = New RenlevoControls.HeadingUnderline()
        Me.SkipButton = New RenlevoControls.ButtonNC()
        Me.LaterButton = New RenlevoControls.ButtonNC()
        Me.SuspendLayout()
        '
        'Btn_CombineIndexes
        '
        Me.Btn_CombineIndexes.Name = "Btn_CombineIndexes"
        Me.Controls.Add(Me.Btn_CombineIndexes)
        '
        'Btn_UpdateChapterIndex
        '
        Me.Btn_UpdateChapterIndex.Name = "Btn_UpdateChapterIndex"
        Me.Controls.Add(Me.Btn_UpdateChapterIndex)
        '
        'Btn_UpdateIndex
        '
        Me.Btn_UpdateIndex.Name = "Btn_UpdateIndex"
        Me.Controls.Add(Me.Btn_UpdateIndex)
        '
        'PanelLabelTop1
        '
        Me.PanelLabelTop1.Name = "PanelLabelTop1"
        Me.Controls.Add(Me.PanelLabelTop1)
        '
        'LabelNC1
        '
        Me.LabelNC1.Name = "LabelNC1"
        Me.Controls.Add(Me.LabelNC1)
        '
        'HeadingUnderline1
        '
        Me.HeadingUnderline1.Name = "HeadingUnderline1"
        Me.Controls.Add(Me.HeadingUnderline1)
        '
        'LabelNC2
        '
        Me.LabelNC2.Name = "LabelNC2"
        Me.Controls.Add(Me.LabelNC2)
        '
        'HeadingUnderline2
        '
        Me.HeadingUnderline2.Name = "HeadingUnderline2"
        Me.Controls.Add(Me.HeadingUnderline2)
        '
        'HeadingUnderline3
        '
        Me.HeadingUnderline3.Name = "HeadingUnderline3"
        Me.Controls.Add(Me.HeadingUnderline3)
        '
        'LabelNC3
        '
        Me.LabelNC3.Name = "LabelNC3"
        Me.Controls.Add(Me.LabelNC3)
        '
        'Btn_SetupHelpFiles
        '
        Me.Btn_SetupHelpFiles.Name = "Btn_SetupHelpFiles"
        Me.Controls.Add(Me.Btn_SetupHelpFiles)
        '
        'HeadingUnderline4
        '
        Me.HeadingUnderline4.Name = "HeadingUnderline4"
        Me.Controls.Add(Me.HeadingUnderline4)
        '
        'LabelNC4
        '
        Me.LabelNC4.Name = "LabelNC4"
        Me.Controls.Add(Me.LabelNC4)
        '
        'LabelNC5
        '
        Me.LabelNC5.Name = "LabelNC5"
        Me.Controls.Add(Me.LabelNC5)
        '
        'Btn_CopyPDF
        '
        Me.Btn_CopyPDF.Name = "Btn_CopyPDF"
        Me.Controls.Add(Me.Btn_CopyPDF)
        '
        'HeadingUnderline5
        '
        Me.HeadingUnderline5.Name = "HeadingUnderline5"
        Me.Controls.Add(Me.HeadingUnderline5)
        '
        'Btn_WebsitePDFCode
        '
        Me.Btn_WebsitePDFCode.Name = "Btn_WebsitePDFCode"
        Me.Controls.Add(Me.Btn_WebsitePDFCode)
        '
        'Btn_WebsiteProcCode
        '
        Me.Btn_WebsiteProcCode.Name = "Btn_WebsiteProcCode"
        Me.Controls.Add(Me.Btn_WebsiteProcCode)
        '
        'CheckButton
        '
        Me.CheckButton.Name = "CheckButton"
        Me.Controls.Add(Me.CheckButton)
        '
        'NotNowButton
        '
        Me.NotNowButton.Name = "NotNowButton"
        Me.Controls.Add(Me.NotNowButton)
        '
        'ProceedButton
        '
        Me.ProceedButton.Name = "ProceedButton"
        Me.Controls.Add(Me.ProceedButton)
        '
        'TopPanel
        '
        Me.TopPanel.Name = "TopPanel"
        Me.Controls.Add(Me.TopPanel)
        '
        'TitleLabel
        '
        Me.TitleLabel.Name = "TitleLabel"
        Me.Controls.Add(Me.TitleLabel)
        '
        'HeaderUnderline
        '
        Me.HeaderUnderline.Name = "HeaderUnderline"
        Me.Controls.Add(Me.HeaderUnderline)
        '
        'VersionLabel
        '
        Me.VersionLabel.Name = "VersionLabel"
        Me.Controls.Add(Me.VersionLabel)
        '
        'FooterUnderline
        '
        Me.FooterUnderline.Name = "FooterUnderline"
        Me.Controls.Add(Me.FooterUnderline)
        '
        'TitleUnderline
        '
        Me.TitleUnderline.Name = "TitleUnderline"
        Me.Controls.Add(Me.TitleUnderline)
        '
        'StatusLabel
        '
        Me.StatusLabel.Name = "StatusLabel"
        Me.Controls.Add(Me.StatusLabel)
        '
        'InstallButton
        '
        Me.InstallButton.Name = "InstallButton"
        Me.Controls.Add(Me.InstallButton)
        '
        'SubtitleUnderline
        '
        Me.SubtitleUnderline.Name = "SubtitleUnderline"
        Me.Controls.Add(Me.SubtitleUnderline)
        '
        'PathLabel
        '
        Me.PathLabel.Name = "PathLabel"
        Me.Controls.Add(Me.PathLabel)
        '
        'MessageLabel
        '
        Me.MessageLabel.Name = "MessageLabel"
        Me.Controls.Add(Me.MessageLabel)
        '
        'ReviewButton
        '
        Me.ReviewButton.Name = "ReviewButton"
        Me.Controls.Add(Me.ReviewButton)
        '
        'SectionUnderline
        '
        Me.SectionUnderline.Name = "SectionUnderline"
        Me.Controls.Add(Me.SectionUnderline)
        '
        'SkipButton
        '
        Me.SkipButton.Name = "SkipButton"
        Me.Controls.Add(Me.SkipButton)
        '
        'LaterButton
        '
        Me.LaterButton.Name = "LaterButton"
        Me.Controls.Add(Me.LaterButton)
        '
        'HelpSystemUpdaterFrm
        '
        Me.Name = "HelpSystemUpdaterFrm"
        Me.ResumeLayout(False)
    End Sub
End Class
End Namespace
