Namespace ZENDEZO
''' <summary>
''' The text layout editor: AxisHelper.EditTextLine (the plot dialogs' title and label layout
''' buttons) hands it a text line in _textLine, shows it, and takes _textLine back once _isAccepted
''' is cleared, as in TextLayout3DFrm. It is not in the first commit; this is its plainest form,
''' written from that caller: a number box for each layout value of the line's layout slot, with OK
''' and Cancel.
''' </summary>
Partial Public NotInheritable Class TextLayoutFrm
    Inherits System.Windows.Forms.Form

    Friend _textLine As Reporting.LegendStructures.TextLineStructure
    Friend _caption As String
    Friend _formType As Integer
    Friend _layoutIndex As Integer
    Friend _layoutKind As Integer
    Friend _itemType As Integer
    Friend _editScope As Integer
    ''' <summary>Only OK clears this; closing any other way leaves it True.</summary>
    Friend _isAccepted As Boolean = True

    Private _slot As Integer
    Private _boxes As New System.Collections.Generic.Dictionary(Of String, System.Windows.Forms.NumericUpDown)

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.Name = "TextLayoutFrm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>The form sizes itself to its boxes when it loads; nothing is left to fit here.</summary>
    Friend Sub UpdateFormHeight()
    End Sub

    Private Sub HandleLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If _caption IsNot Nothing Then Text = _caption
        _slot = If(_textLine.LayType = 1, 1, 0)
        Dim panel As System.Windows.Forms.FlowLayoutPanel = PlainDialogLayout.NewPanel(Me)
        With _textLine
            AddSlot(panel, "HortAlign", .HortAlign, -1, 1)
            AddSlot(panel, "VertAlign", .VertAlign, -1, 1)
            AddSlot(panel, "Rotation", .Rotation, -360, 360)
            AddSlot(panel, "MarginAbove", .MarginAbove, -1000, 1000)
            AddSlot(panel, "MarginBelow", .MarginBelow, -1000, 1000)
            AddSlot(panel, "ShiftH", .ShiftH, -10000, 10000)
            AddSlot(panel, "ShiftV", .ShiftV, -10000, 10000)
        End With
        PlainDialogLayout.AddOkCancel(Me, panel, AddressOf Accept)
    End Sub

    Private Sub AddSlot(ByVal panel As System.Windows.Forms.Control, ByVal fieldName As String, ByVal values() As Integer, ByVal minimum As Integer, ByVal maximum As Integer)
        If values Is Nothing OrElse values.Length <= _slot Then Exit Sub
        _boxes(fieldName) = PlainDialogLayout.AddNumber(panel, fieldName, values(_slot), minimum, maximum)
    End Sub

    Private Sub Accept(ByVal sender As Object, ByVal e As System.EventArgs)
        With _textLine
            TakeSlot("HortAlign", .HortAlign)
            TakeSlot("VertAlign", .VertAlign)
            TakeSlot("Rotation", .Rotation)
            TakeSlot("MarginAbove", .MarginAbove)
            TakeSlot("MarginBelow", .MarginBelow)
            TakeSlot("ShiftH", .ShiftH)
            TakeSlot("ShiftV", .ShiftV)
        End With
        _isAccepted = False
    End Sub

    Private Sub TakeSlot(ByVal fieldName As String, ByVal values() As Integer)
        If _boxes.ContainsKey(fieldName) Then values(_slot) = CInt(_boxes(fieldName).Value)
    End Sub
End Class
End Namespace
