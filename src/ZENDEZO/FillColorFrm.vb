Namespace ZENDEZO
''' <summary>
''' The fill editor: PlotRenderer3.EditFill and AxisScaling.EditFill (the plot dialogs' fill buttons)
''' and AxisHelper.ShowFillColorDialog hand it a fill, show it, and take the fill back unless it was
''' cancelled. It is not in the first commit; this is its plainest form, written from those callers:
''' once shown, it asks for the colour through the system colour dialog, makes the fill a solid fill
''' of that colour, and closes.
''' </summary>
Partial Public NotInheritable Class FillColorFrm
    Inherits System.Windows.Forms.Form

    Friend _fill As Reporting.LegendStructures.FillStructure
    ''' <summary>The value the callers pass along with the fill, kept as given.</summary>
    Friend _value1 As Integer
    Friend FormType As Integer
    Friend ResetValue As Integer
    ''' <summary>True until the user accepts a colour; the callers keep their fill while it is True.</summary>
    Friend _isActive As Boolean = True

    ''' <summary>The fill under the names AxisScaling and AxisHelper give it.</summary>
    Friend Property Fill() As Reporting.LegendStructures.FillStructure
        Get
            Return _fill
        End Get
        Set(ByVal value As Reporting.LegendStructures.FillStructure)
            _fill = value
        End Set
    End Property

    Friend Property CurrentColorVals() As Reporting.LegendStructures.FillStructure
        Get
            Return _fill
        End Get
        Set(ByVal value As Reporting.LegendStructures.FillStructure)
            _fill = value
        End Set
    End Property

    Friend ReadOnly Property Cancelled() As Boolean
        Get
            Return _isActive
        End Get
    End Property

    Friend ReadOnly Property IsCancelled() As Boolean
        Get
            Return _isActive
        End Get
    End Property

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1, 1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "FillColorFrm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>The plain form shows nothing of its own, so there is no preview to redraw.</summary>
    Public Sub GhostReset()
    End Sub

    Private Sub HandleShown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Using picker As New System.Windows.Forms.ColorDialog()
            picker.Color = _fill.SolidColor
            picker.FullOpen = True
            If picker.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                _fill.Reset(picker.Color)
                _isActive = False
            End If
        End Using
        Close()
    End Sub
End Class
End Namespace
