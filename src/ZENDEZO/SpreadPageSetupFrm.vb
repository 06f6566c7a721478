' Sets up a spreadsheet page-setup dialog whose control fields are wired to handlers through
' WithEvents. On load it fills the controls from the print settings, scales the form and its
' images for large-image DPI mode once per instance, and places itself relative to the grid form
' obtained from AppHost. After it first appears, it is brought to the front.
Imports Reporting

Namespace ZENDEZO
Partial Public Class SpreadPageSetupFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets handlers in any part of this partial class attach to these controls' events
    ''' with Handles clauses.
    ''' </summary>
    Friend WithEvents PageNumberCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents ContentPanel As RenlevoControls.PanelNC
    Friend WithEvents HeaderPanel As RenlevoControls.PanelNC
    Friend WithEvents FooterPanel As RenlevoControls.PanelNC
    Friend WithEvents TitleLabel As RenlevoControls.LabelNC
    Friend WithEvents HeadingLine As RenlevoControls.HeadingUnderline
    Friend WithEvents SubtitleLabel As RenlevoControls.LabelNC
    Friend WithEvents NoteLabel As RenlevoControls.LabelNC
    Friend WithEvents HintLabel As RenlevoControls.LabelNC
    Friend WithEvents NextButton As RenlevoControls.ButtonNC
    Friend WithEvents StartPageSpin As RenlevoControls.SpinBoxNC
    Friend WithEvents EndPageSpin As RenlevoControls.SpinBoxNC
    Friend WithEvents CopiesSpin As RenlevoControls.SpinBoxNC
    Friend WithEvents MarginSpin As RenlevoControls.SpinBoxNC
    Friend WithEvents BackButton As RenlevoControls.ButtonNC
    Friend WithEvents PreviewPicture As RenlevoControls.PictureBoxNC
    Friend WithEvents ThumbnailPicture As RenlevoControls.PictureBoxNC
    Friend WithEvents CancelButton As RenlevoControls.ButtonNC
    Friend WithEvents OkButton As RenlevoControls.ButtonNC
    Friend WithEvents SettingsTabs As RenlevoControls.TabControlNC
    Friend WithEvents GeneralTab As TabPage
    Friend WithEvents LayoutTab As TabPage
    Friend WithEvents MarginsTab As TabPage
    Friend WithEvents PreviewTab As TabPage
    Friend WithEvents PrintButton As RenlevoControls.ButtonNC
    Friend WithEvents PrevPageButton As RenlevoControls.ButtonNC
    Friend WithEvents NextPageButton As RenlevoControls.ButtonNC
    Friend WithEvents ApplyButton As RenlevoControls.ButtonNC
    Friend WithEvents ResetButton As RenlevoControls.ButtonNC
    Friend WithEvents HelpButton As RenlevoControls.ButtonNC
    Friend WithEvents SecondHeadingLine As RenlevoControls.HeadingUnderline
    Friend WithEvents ErrorLabel As RenlevoControls.LabelNC
    Friend WithEvents PaperSizeCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents PaperSizeLabel As RenlevoControls.LabelNC
    Friend WithEvents OrientationCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents BackPanel As RenlevoControls.PanelFormBack
    Friend WithEvents BorderPanel As RenlevoControls.PanelBlueBorder
    Friend WithEvents ToolbarPanel As RenlevoControls.PanelNC

    Private Sub HandleFormLoad(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Manual makes Windows Forms keep the location that AlignFormTo sets below instead of
        ' choosing its own.
        Me.StartPosition = FormStartPosition.Manual
        PopulateFromPrintInfo()
        ' The _initialized guard stops a second Load of the same instance from scaling the form
        ' and images again, which would compound the scaling.
        If Not _initialized Then
            If GlobalSettings.DpiOptions.UseLargeImages Then
                ImageFactory.ScaleFormForDpi(Me, False)
                PictureBox1.Image = ImageFactory.ScaleImage(PictureBox1.Image, 1.0, True)
                PreviewPicture.Image = ImageFactory.ScaleImage(PreviewPicture.Image, 1.0, True)
                ThumbnailPicture.Image = ImageFactory.ScaleImage(ThumbnailPicture.Image, 1.0, True)
            End If
        End If
        Dim cs As Integer = 3
        Dim forms As AppHost.FormFactory = AppHost.Forms
        Dim grdForm As Form = forms.GetGrdForm()
        ' The integer 3 is converted to a ChartHelpers.WindowTarget value and passed with the grid
        ' form and this form.
        ChartHelpers.AlignFormTo(CType(cs, ChartHelpers.WindowTarget), grdForm, Me)
        ' The grid form is handed back after alignment. CType throws InvalidCastException if it is
        ' a Form that is not a GrdFrm.
        forms.SetGrdForm(CType(grdForm, GrdFrm))
        ' This is set only after the first full load, so later loads skip the DPI scaling block.
        _initialized = True
    End Sub

    ''' <summary>
    ''' Shown is raised only the first time the form is displayed, so the form is brought to the
    ''' front once it is visible.
    ''' </summary>
    Private Sub HandleFormShown(sender As Object, e As EventArgs) Handles Me.Shown
        ImageFactory.BringFormToFront(Me)
    End Sub

End Class

End Namespace
