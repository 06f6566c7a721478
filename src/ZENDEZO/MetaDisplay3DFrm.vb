' Declares the designer-owned half of a Windows Forms form that hosts a Nevron NChartControl
' alongside horizontal scroll bars, spin boxes, check boxes, combo boxes, radio buttons, buttons,
' tab pages, panels and a timer. The constructor runs InitializeComponent, and Dispose releases
' the component container before the base form tears itself down. Next to the controls sit Boolean
' flags, a Layout3DSettings reference, a form-type value and two integer dimensions, all holding
' their default values until other code assigns them.
Imports ZENDEZO.MYQueries.MyQueries
Imports Nevron.Chart
Imports System.Drawing.Drawing2D
Imports ZENDEZO.MYQueries

Namespace ZENDEZO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public NotInheritable Class MetaDisplay3DFrm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Every control field is declared WithEvents, so Handles clauses can bind to its events.
    ''' Assigning a new instance to one of these fields unhooks the handlers from the old instance
    ''' and hooks them to the new one. Each field reads Nothing until it is assigned.
    ''' </summary>
    Friend WithEvents PanelFormBack1 As RenlevoControls.PanelFormBack
    Friend WithEvents PanelNC1 As RenlevoControls.PanelNC
    Friend WithEvents Check_ExActualSize As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_Close As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC2 As RenlevoControls.PanelNC
    Friend WithEvents PanelBlueBorder1 As RenlevoControls.PanelBlueBorder
    Friend WithEvents PanelNC3 As RenlevoControls.PanelNC
    ''' <summary>
    ''' The field type is fully qualified from Nevron.Chart.WinForm, so it does not depend on the
    ''' Nevron.Chart import at the top of the file.
    ''' </summary>
    Friend WithEvents NChartControl1 As Nevron.Chart.WinForm.NChartControl
    Friend WithEvents Scroll_Rotation As System.Windows.Forms.HScrollBar
    Friend WithEvents Scroll_Elevation As System.Windows.Forms.HScrollBar
    Friend WithEvents Scroll_PerspectiveAngle As System.Windows.Forms.HScrollBar
    Friend WithEvents Scroll_ViewerRotation As System.Windows.Forms.HScrollBar
    Friend WithEvents Check_AutoSpinViewerRotation As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_AutoSpinElevation As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_AutoSpinRotation As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_HideLegend As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_HideTitles As RenlevoControls.CheckBoxNC
    Friend WithEvents Scroll_RotationSpeed As System.Windows.Forms.HScrollBar
    Friend WithEvents Scroll_Zoom As System.Windows.Forms.HScrollBar
    Friend WithEvents Check_Autofit As RenlevoControls.CheckBoxNC
    Friend WithEvents List_ViewerRotationDirection As RenlevoControls.ComboBoxNC
    Friend WithEvents List_ElevationDirection As RenlevoControls.ComboBoxNC
    Friend WithEvents List_RotationDirection As RenlevoControls.ComboBoxNC
    ''' <summary>
    ''' Timer1 is a Windows Forms timer, so its Tick event is raised on the UI thread. Tick handlers
    ''' can therefore read and change these controls directly without marshalling calls.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents LabelNC120 As RenlevoControls.LabelNC
    Friend WithEvents Spin_3DZoom As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_3DElevation As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_3DViewerRotation As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_3DPerspectiveAngle As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_3DRotation As RenlevoControls.SpinBoxNC
    Friend WithEvents PanelNC65 As RenlevoControls.PanelNC
    Friend WithEvents LabelNC122 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC121 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC119 As RenlevoControls.LabelNC
    Friend WithEvents Spin_DimDepth As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_DimHeight As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNC116 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC118 As RenlevoControls.LabelNC
    Friend WithEvents HeadingUnderline71 As RenlevoControls.HeadingUnderline
    Friend WithEvents Spin_DimWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNC117 As RenlevoControls.LabelNC
    Friend WithEvents PanelNC62 As RenlevoControls.PanelNC
    Friend WithEvents LabelNC112 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC111 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC110 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC7 As RenlevoControls.LabelNC
    Friend WithEvents HeadingUnderline1 As RenlevoControls.HeadingUnderline
    Friend WithEvents Btn_AddWallsAxesToSides As RenlevoControls.ButtonNC
    Friend WithEvents Btn_Reset3DOrientation As RenlevoControls.ButtonNC
    Friend WithEvents Btn_RemoveWallsCenterAxes As RenlevoControls.ButtonNC
    Friend WithEvents Btn_ShowHideControls As RenlevoControls.ButtonOrange
    Friend WithEvents PanelLabelTop1 As RenlevoControls.PanelLabelTop
    Friend WithEvents SplitContainerNC1 As RenlevoControls.SplitContainerNC
    Friend WithEvents PanelBlueBorder2 As RenlevoControls.PanelBlueBorder
    Friend WithEvents PanelNC4 As RenlevoControls.PanelNC
    Friend WithEvents LabelNC3 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC2 As RenlevoControls.LabelNC
    Friend WithEvents Scroll_ViewerRotationSpeed As System.Windows.Forms.HScrollBar
    Friend WithEvents Scroll_ElevationSpeed As System.Windows.Forms.HScrollBar
    Friend WithEvents TabControlNC1 As RenlevoControls.TabControlNC
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents PanelNC63 As RenlevoControls.PanelNC
    Friend WithEvents Radio_2D As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio_3D As RenlevoControls.RadioButtonNC
    Friend WithEvents LabelNC5 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC123 As RenlevoControls.LabelNC
    Friend WithEvents HeadingUnderline72 As RenlevoControls.HeadingUnderline
    Friend WithEvents LabelNC6 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC1 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC4 As RenlevoControls.LabelNC
    Friend WithEvents Scroll_DimWidth As System.Windows.Forms.HScrollBar
    Friend WithEvents Scroll_DimHeight As System.Windows.Forms.HScrollBar
    Friend WithEvents Scroll_DimDepth As System.Windows.Forms.HScrollBar
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents PanelNC6 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline2 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC7 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC8 As RenlevoControls.PanelNC
    Friend WithEvents Panel_PerspectiveAngle As RenlevoControls.PanelNC
    Friend WithEvents Panel_Zoom As RenlevoControls.PanelNC
    Friend WithEvents Panel_Rotation As RenlevoControls.PanelNC
    Friend WithEvents Panel_Elevation As RenlevoControls.PanelNC
    Friend WithEvents Panel_ViewerRotation As RenlevoControls.PanelNC
    Friend WithEvents Panel_Width As RenlevoControls.PanelNC
    Friend WithEvents Panel_Height As RenlevoControls.PanelNC
    Friend WithEvents Panel_Depth As RenlevoControls.PanelNC

    ''' <summary>
    ''' Initialized is set to False explicitly. The other Boolean flags below start at the same
    ''' False through the Boolean default.
    ''' </summary>
    Friend Initialized As Boolean = False
    ''' <summary>
    ''' The array is declared with upper bound 4, so it holds five Booleans at indexes 0 through 4.
    ''' All five start as False.
    ''' </summary>
    Private _enabledStates(4) As Boolean
    Private _labelModesSaved As Boolean
    Private _isDirty As Boolean
    Private _isUpdating As Boolean
    ''' <summary>
    ''' CurrentView stays Nothing until it is assigned, so any read before that point has to allow
    ''' for Nothing.
    ''' </summary>
    Friend CurrentView As Reporting.ChartBuilder.Layout3DSettings
    Private _hasPendingChanges As Boolean
    Private _isDragging As Boolean
    Private _isLocked As Boolean
    Private _isCanceled As Boolean
    ''' <summary>
    ''' This field is Friend despite its leading underscore, so other code in the assembly can read
    ''' and set it. It starts as the enum's zero value.
    ''' </summary>
    Friend _formType As Enums._FormType
    Private _isAutoSpinning As Boolean
    ''' <summary>
    ''' DisplayWidth and DisplayHeight start at 0. Because they are Friend, any other value has to
    ''' be set by code in the assembly.
    ''' </summary>
    Friend DisplayWidth As Integer
    Friend DisplayHeight As Integer

    ''' <summary>
    ''' InitializeComponent has to run before any control field is used, because the WithEvents
    ''' fields are Nothing until they are assigned.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes MyBase.Dispose run even when disposing the component container
        ' throws, so the base form is always released.
        Try
            ' When disposing is False, the call comes from finalization, and managed objects such
            ' as the container are left alone.
            If disposing Then
                ' _components can be Nothing when no component was ever added to a container. This
                ' guard prevents a NullReferenceException in that case.
                If _components IsNot Nothing Then
                    _components.Dispose()
                End If
            End If
        Finally
            ' The same disposing flag is passed on, so the base form follows the same managed or
            ' finalizer path as this override.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
End Namespace
