Namespace ZENDEZO
''' <summary>
''' The save symbol dialog: the symbol dialogs' save buttons (SymbolFrm and Symbol3DFrm) hand it the
''' symbol being edited, as Symbol or SymbolInfo, and show it. It is not in the first commit; this is
''' its plainest form, written from those callers: a box for the group slot of the saved symbol
''' catalog (GlobalSettings.PageDimension, the templates that symbol groups are reset from), and OK
''' stores the symbol in that slot and saves the catalog.
''' </summary>
Partial Public NotInheritable Class SaveSymbolFrm
    Inherits System.Windows.Forms.Form

    Friend Symbol As Reporting.LegendStructures.SymbolStructure

    ''' <summary>The symbol under the name Symbol3DFrm gives it.</summary>
    Friend Property SymbolInfo() As Reporting.LegendStructures.SymbolStructure
        Get
            Return Symbol
        End Get
        Set(ByVal value As Reporting.LegendStructures.SymbolStructure)
            Symbol = value
        End Set
    End Property

    Private _slot As System.Windows.Forms.NumericUpDown

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.Name = "SaveSymbolFrm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
    End Sub

    Private Sub HandleLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim panel As System.Windows.Forms.FlowLayoutPanel = PlainDialogLayout.NewPanel(Me)
        Dim catalog As Reporting.LegendStructures.SymbolCatalog = Reporting.GlobalSettings.PageDimension
        If catalog.Symbols2 IsNot Nothing Then
            _slot = PlainDialogLayout.AddNumber(panel, "Symbols2", 0, 0, Math.Min(catalog.Count, catalog.Symbols2.GetUpperBound(0)))
        End If
        PlainDialogLayout.AddOkCancel(Me, panel, AddressOf Accept)
    End Sub

    Private Sub Accept(ByVal sender As Object, ByVal e As System.EventArgs)
        If _slot Is Nothing Then Exit Sub
        Reporting.GlobalSettings.PageDimension.Symbols2(CInt(_slot.Value)) = CType(Symbol.Clone(), Reporting.LegendStructures.SymbolStructure)
        Reporting.GlobalSettings.PageDimension.SaveSymbolSettings()
    End Sub
End Class
End Namespace
