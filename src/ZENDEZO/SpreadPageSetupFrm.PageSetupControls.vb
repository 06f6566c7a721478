' Declares the controls of a spreadsheet page-setup dialog and handles the form's disposal. The
' controls cover four tab pages: orientation and paper size, scaling, margins, header and footer
' text, centering, gridlines and headings, page order, and a print area given as row and column
' bounds. The constructor builds the controls through InitializeComponent. Dispose then releases
' the designer's component container before the base form tears down its window and child
' controls.
Namespace ZENDEZO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class SpreadPageSetupFrm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control is declared WithEvents, so any method with a Handles clause naming it is wired
    ''' up automatically. Assigning a new control to one of these fields moves those handlers from
    ''' the old instance to the new one.
    ''' </summary>
    Friend WithEvents labelNc18 As RenlevoControls.LabelNC
    Friend WithEvents labelNc17 As RenlevoControls.LabelNC
    Friend WithEvents labelNc15 As RenlevoControls.LabelNC
    Friend WithEvents labelNc12 As RenlevoControls.LabelNC
    Friend WithEvents labelNc11 As RenlevoControls.LabelNC
    Friend WithEvents labelNc10 As RenlevoControls.LabelNC
    Friend WithEvents labelNc9 As RenlevoControls.LabelNC
    Friend WithEvents labelNc8 As RenlevoControls.LabelNC
    Friend WithEvents labelNc6 As RenlevoControls.LabelNC
    ''' <summary>
    ''' The autofit check boxes and the portrait and landscape pair hold the sheet's fit and
    ''' orientation choices.
    ''' </summary>
    Friend WithEvents autofitRowsCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents autofitColumnsCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents landscapeRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents portraitRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents headingUnderline2 As RenlevoControls.HeadingUnderline
    Friend WithEvents headingUnderline1 As RenlevoControls.HeadingUnderline
    ''' <summary>
    ''' The fit-wide and fit-high spin boxes sit with scaleToSpinBox and the fitTo and scaleTo radio
    ''' buttons, giving two ways to set the printed scale.
    ''' </summary>
    Friend WithEvents fitHighSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents fitWideSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents labelNc1 As RenlevoControls.LabelNC
    Friend WithEvents scaleToSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents paperSizeComboBox As RenlevoControls.ComboBoxNC
    ''' <summary>
    ''' There are six margin spin boxes: left, right, top, bottom, header and footer.
    ''' </summary>
    Friend WithEvents marginFooterSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents marginHeaderSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents marginRightSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents marginTopSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents marginBottomSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents marginLeftSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents headingUnderline3 As RenlevoControls.HeadingUnderline
    Friend WithEvents fitToRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents scaleToRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents printGridlinesCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents headingUnderline5 As RenlevoControls.HeadingUnderline
    Friend WithEvents headingUnderline4 As RenlevoControls.HeadingUnderline
    ''' <summary>
    ''' headerTextBox and footerTextBox sit with headerComboBox and footerComboBox, declared further
    ''' down, on the header and footer page.
    ''' </summary>
    Friend WithEvents footerTextBox As RenlevoControls.TextBoxNC
    Friend WithEvents headerTextBox As RenlevoControls.TextBoxNC
    Friend WithEvents centerVerticalCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents centerHorizontalCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents headingUnderline7 As RenlevoControls.HeadingUnderline
    Friend WithEvents headingUnderline6 As RenlevoControls.HeadingUnderline
    ''' <summary>
    ''' topToBottomRadioButton and leftToRightRadioButton give the order in which pages are printed.
    ''' </summary>
    Friend WithEvents leftToRightRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents topToBottomRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents printBlackWhiteCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents printColumnHeadingsCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents printRowHeadingsCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents printHeadingShadowsCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents panel2 As RenlevoControls.PanelNC
    Friend WithEvents panel3 As RenlevoControls.PanelNC
    Friend WithEvents panel4 As RenlevoControls.PanelNC
    Friend WithEvents labelNc3 As RenlevoControls.LabelNC
    Friend WithEvents headingUnderline8 As RenlevoControls.HeadingUnderline
    Friend WithEvents labelNc2 As RenlevoControls.LabelNC
    Friend WithEvents labelNc4 As RenlevoControls.LabelNC
    Friend WithEvents labelNc13 As RenlevoControls.LabelNC
    ''' <summary>
    ''' The four spin boxes hold the print area's first and last row and column. setPrintAreaButton
    ''' and clearPrintAreaButton sit beside them.
    ''' </summary>
    Friend WithEvents setPrintAreaButton As RenlevoControls.ButtonNC
    Friend WithEvents printAreaLastRowSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents printAreaFirstRowSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents printAreaLastColumnSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents printAreaFirstColumnSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents clearPrintAreaButton As RenlevoControls.ButtonNC
    Friend WithEvents pictureBox2 As RenlevoControls.PictureBoxNC
    Friend WithEvents pictureBox3 As RenlevoControls.PictureBoxNC
    ''' <summary>
    ''' Every tab page carries its own print and print-preview pair, numbered 1 to 4, so both
    ''' actions can be reached from whichever tab is shown.
    ''' </summary>
    Friend WithEvents printPreview1Button As RenlevoControls.ButtonNC
    Friend WithEvents print1Button As RenlevoControls.ButtonNC
    Friend WithEvents tabControl1 As RenlevoControls.TabControlNC
    Friend WithEvents tabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents tabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents tabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents tabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents printPreview2Button As RenlevoControls.ButtonNC
    Friend WithEvents print2Button As RenlevoControls.ButtonNC
    Friend WithEvents printPreview3Button As RenlevoControls.ButtonNC
    Friend WithEvents printPreview4Button As RenlevoControls.ButtonNC
    Friend WithEvents print4Button As RenlevoControls.ButtonNC
    Friend WithEvents print3Button As RenlevoControls.ButtonNC
    Friend WithEvents headingUnderline9 As RenlevoControls.HeadingUnderline
    Friend WithEvents labelNc14 As RenlevoControls.LabelNC
    Friend WithEvents headerComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents labelNc16 As RenlevoControls.LabelNC
    Friend WithEvents footerComboBox As RenlevoControls.ComboBoxNC
    ''' <summary>
    ''' formBackPanel, blueBorderPanel and panel1 are container panels. Child controls placed in
    ''' them are disposed when their container is disposed.
    ''' </summary>
    Friend WithEvents formBackPanel As RenlevoControls.PanelFormBack
    Friend WithEvents blueBorderPanel As RenlevoControls.PanelBlueBorder
    Friend WithEvents panel1 As RenlevoControls.PanelNC

    ''' <summary>
    ''' Friend rather than Private, so code anywhere in the assembly can read or replace this print
    ''' settings object, not just this form.
    ''' </summary>
    ''' <summary>
    ''' A Boolean field starts as False when the form is constructed. Nothing shown here sets it.
    ''' </summary>
    Private _initialized As Boolean

    ''' <summary>
    ''' InitializeComponent must run before any of the fields above are read, because each is
    ''' Nothing until it is created there.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes MyBase.Dispose run even when disposing the component container throws.
        Try
            ' disposing is False when the call comes from the finalizer, and other managed objects
            ' must not be touched then, so _components is released only on an explicit Dispose.
            If disposing Then
                ' _components stays Nothing when no designer component needs a container, so the
                ' check stops a NullReferenceException.
                If Not (_components Is Nothing) Then
                    _components.Dispose()
                End If
            End If
        Finally
            ' The base Form releases its window handle and disposes every control in its Controls
            ' collection, including the panels and tab pages above.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
