' Writes edits from the form's text boxes back into the `_dendro` model, then refreshes the
' result. Each change event is handled once. The sender's name picks which model field receives
' the text. The target record comes from the selected index of the matching checked list, and
' `RunAnalysis` runs after the write.
Option Strict Off
Option Explicit On
Imports System.Drawing.Printing
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports Nevron.Chart
Imports VB = Microsoft.VisualBasic
Imports System.Math
Namespace ZENDEZO
Partial Public NotInheritable Class DendroFrm
    Inherits System.Windows.Forms.Form
#Region "------------------------------- DATA -------------------------------------------"
#End Region
    Private Sub TextBoxModified(ByVal d As Object, ByVal e As System.EventArgs)
        Dim S As String
        Dim DataRow, LayType, LayRow, GrpCode, I As Integer

        ' Events raised while the form is still being set up are ignored, so loading values into
        ' the boxes does not write them back or start an analysis.
        If Not _isInitialized Then Exit Sub
        If Not CType(d, TextBox).Modified Then Exit Sub
        ' Clearing `Modified` means a second event for the same edit stops at the check above, so
        ' the write and `RunAnalysis` happen once per real change.
        CType(d, TextBox).Modified = False

        S = CType(d, TextBox).Name

        ' The model collections are indexed from 1 and the list boxes from 0, hence the +1 on
        ' every `SelectedIndex`. For example, the first list row (index 0) edits `Line(1)`.
        If S = GetTextBoxD().Name Then
            _dendro.Line(CheckedListFourth().SelectedIndex + 1).X12 = GetTextBoxD().Text
        ElseIf S = GetTextBoxB().Name Then
            _dendro.Line(CheckedListFourth().SelectedIndex + 1).X22 = GetTextBoxB().Text
        ElseIf S = GetTextBoxC().Name Then
            _dendro.Line(CheckedListFourth().SelectedIndex + 1).Y12 = GetTextBoxC().Text
        ElseIf S = GetTextBoxA().Name Then
            _dendro.Line(CheckedListFourth().SelectedIndex + 1).Y22 = GetTextBoxA().Text
        ElseIf S = GetTextBox1().Name Then
            _dendro.Labs.Comments(CheckedListSixth().SelectedIndex + 1).Text = GetTextBox1().Text
            ' The list item is replaced as well, so the list shows the new comment text.
            CheckedListSixth().Items(CheckedListSixth().SelectedIndex) = GetTextBox1().Text
        ElseIf S = GetTextBox3().Name Then
            ' The comment's `LayType` selects which slot of `LocationV` is written, so each
            ' comment keeps one position per layout type.
            LayType = _dendro.Labs.Comments(CheckedListSixth().SelectedIndex + 1).LayType
            _dendro.Labs.Comments(CheckedListSixth().SelectedIndex + 1).LocationV(LayType) = GetTextBox3().Text
        ElseIf S = GetTextBox2().Name Then
            LayType = _dendro.Labs.Comments(CheckedListSixth().SelectedIndex + 1).LayType
            _dendro.Labs.Comments(CheckedListSixth().SelectedIndex + 1).LocationH(LayType) = GetTextBox2().Text
        ElseIf S = GetTextBox5().Name Then
            DataRow = CheckedListFifth().SelectedIndex + 1
            _dendro.ExtraSymbols.Ref(DataRow).LocationX = GetTextBox5().Text
        ElseIf S = GetTextBox4().Name Then
            DataRow = CheckedListFifth().SelectedIndex + 1
            _dendro.ExtraSymbols.Ref(DataRow).LocationY = GetTextBox4().Text
        ElseIf S = GetTextBox6().Name Then
            ' `GroupOrder` maps a list position to a group code. List row 2 reads `GroupOrder(3)`,
            ' and that code indexes `GroupLabels`.
            LayRow = _dendro.Legend.GroupOrder(CheckedListThird().SelectedIndex + 1)
            _dendro.Legend.GroupLabels(LayRow).TxT.Text = GetTextBox6().Text
        ElseIf S = GetTextBoxOne().Name Then
            ' `_vLabIndexes` and `_dendroOrderC` likewise map list positions to label indices.
            _dendro.Legend.ValueLabels2(_vLabIndexes(CheckedListSecond().SelectedIndex + 1)).TxT.Text = GetTextBoxOne().Text
        ElseIf S = GetTextBoxTwo().Name Then
            _dendro.Legend.SymbolLabels(_dendroOrderC(CheckedListFirst().SelectedIndex + 1)).TxT.Text = GetTextBoxTwo().Text
        ElseIf S = TextBoxFirst().Name Then
            GrpCode = _dendro.Legend.GroupOrder(CheckedListThird().SelectedIndex + 1)
            _dendro.Legend.GroupLabels(GrpCode).Title.Text = TextBoxFirst().Text
        ElseIf S = TextBoxSecond().Name Then
            _dendro.Legend.ValueLabels2(_vLabIndexes(CheckedListSecond().SelectedIndex + 1)).Title.Text = TextBoxSecond().Text
        ElseIf S = TextBoxThird().Name Then
            _dendro.Legend.SymbolLabels(_dendroOrderC(CheckedListFirst().SelectedIndex + 1)).Title.Text = TextBoxThird().Text
        Else
            ' Any other sender rebuilds the group list for the currently selected group code.
            I = _dendro.Legend.GroupOrder(CheckedListThird().SelectedIndex + 1)

            PopulateGroupList(I)
        End If

        ' This runs after every handled edit, including the fallback branch.
        RunAnalysis()
    End Sub
End Class
End Namespace
