' Copies a user's edit in any of several text boxes into the chart model, then redraws the chart.
' The edited box's Name picks which chart field is written, and the selected row of a related
' checked list box picks which line, comment, symbol or legend label gets it. Text is assigned
' straight to the chart fields, so with Option Strict Off any conversion to a field's type happens
' implicitly at run time.
Option Strict Off
Option Explicit On
Imports RENLEVO1
Imports ManagedString
Imports Nevron.Chart
Imports Nevron.ToolTips
Imports Nevron.Dialogs
Imports System.Drawing.Drawing2D

Namespace ZENDEZO
Partial Public NotInheritable Class BarChartFrm
	Inherits System.Windows.Forms.Form
	
	'Structures
	
	'Variables
	
	Private Sub OnTextBoxModified(ByVal D As System.Object, ByVal E As System.EventArgs)
		' Skips events raised while the form is still loading, when the controls are being filled.
		If _isLoaded = False Then Exit Sub
		' Setting Text from code leaves Modified False, so only edits typed by the user get past
		' this check.
		If (CType(D,System.Windows.Forms.TextBox).Modified) = False Then Exit Sub
		
		With CType(D,System.Windows.Forms.TextBox)
			' Clears the flag so that a later event does not apply the same edit again.
			.Modified = False
            
            Dim i As Integer
			Dim J As Integer
            Dim L As Integer
            Dim i1 As Integer
            Dim i2 As Integer
            Dim Gi As Integer
			
            ' Dispatch compares control names, so each text box must have a distinct Name.
            Select Case CType(D,System.Windows.Forms.TextBox).Name
				
				'Text Line X1, X2, Y1, and Y2 Boxes
                Case GetTextBox4().Name
                    ' List rows are zero-based while the chart collections are indexed from 1, so
                    ' row 0 maps to Line(1).
                    Chart.Line(GetCheckedListBox098().SelectedIndex + 1).X1 = CType(GetTextBox4(), System.Windows.Forms.TextBox).Text
                Case GetTextBox2().Name
                    Chart.Line(GetCheckedListBox098().SelectedIndex + 1).X2 = CType(GetTextBox2(), System.Windows.Forms.TextBox).Text
                Case GetTextBox3().Name
                    Chart.Line(GetCheckedListBox098().SelectedIndex + 1).Y1 = CType(GetTextBox3(), System.Windows.Forms.TextBox).Text
                Case GetTextBox1().Name
                    Chart.Line(GetCheckedListBox098().SelectedIndex + 1).Y2 = CType(GetTextBox1(), System.Windows.Forms.TextBox).Text

				
				'Comment Title, Location V, and Location H Boxes
                Case GetTextBox5().Name
                    Chart.Labs.Comments(GetCheckedListBox102().SelectedIndex + 1).Text = CType(GetTextBox5(), System.Windows.Forms.TextBox).Text
                    ' Mirrors the new title into the list row so the list shows the edited text.
                    GetCheckedListBox102().Items.Item(GetCheckedListBox102().SelectedIndex) = CType(GetTextBox5(), System.Windows.Forms.TextBox).Text
                Case GetTextBox7().Name
                    ' LayType picks which layout slot of the location arrays to write; for
                    ' example, LayType 2 writes LocationV(2) and leaves the other slots as they
                    ' were.
                    J = Chart.Labs.Comments(GetCheckedListBox102().SelectedIndex + 1).LayType
                    Chart.Labs.Comments(GetCheckedListBox102().SelectedIndex + 1).LocationV(J) = CType(GetTextBox7(), System.Windows.Forms.TextBox).Text
                Case GetTextBox6().Name
                    J = Chart.Labs.Comments(GetCheckedListBox102().SelectedIndex + 1).LayType
                    Chart.Labs.Comments(GetCheckedListBox102().SelectedIndex + 1).LocationH(J) = CType(GetTextBox6(), System.Windows.Forms.TextBox).Text

				'Symbol Location X and Location Y Boxes for Symbols from Data
                Case GetTextBox9().Name
                    L = GetCheckedListBox100().SelectedIndex + 1
                    Chart.ExtraSymbols.Ref(L).LocationX = CType(GetTextBox9(), System.Windows.Forms.TextBox).Text
                Case GetTextBox8().Name
                    L = GetCheckedListBox100().SelectedIndex + 1
                    Chart.ExtraSymbols.Ref(L).LocationY = CType(GetTextBox8(), System.Windows.Forms.TextBox).Text

					
				'Legend Item and Title Item Boxes
                Case GetTextBox10().Name
                    ' GroupOrder turns a display position into a group index, so GroupLabels is
                    ' indexed by group and not by list row.
                    Gi = Chart.Legend.GroupOrder(GetCheckedListBox094().SelectedIndex + 1)
                    Chart.Legend.GroupLabels(Gi).TxT.Text = CType(GetTextBox10(), System.Windows.Forms.TextBox).Text
                Case GetTextBoxNC2().Name
                    ' _vLabIndexes turns a list row into the matching ValueLabels2 index.
                    i1 = _vLabIndexes(GetCheckedListBox092().SelectedIndex + 1)
                    Chart.Legend.ValueLabels2(i1).TxT.Text = CType(GetTextBoxNC2(), System.Windows.Forms.TextBox).Text
                Case GetTextBoxControl20().Name
                    ' _indexMapC turns a list row into the matching SymbolLabels index.
                    i2 = _indexMapC(GetCheckedListControl28().SelectedIndex + 1)
                    Chart.Legend.SymbolLabels(i2).TxT.Text = CType(GetTextBoxControl20(), System.Windows.Forms.TextBox).Text
                Case GetTextBox108().Name
                    Gi = Chart.Legend.GroupOrder(GetCheckedListBox094().SelectedIndex + 1)
                    Chart.Legend.GroupLabels(Gi).Title.Text = CType(GetTextBox108(), System.Windows.Forms.TextBox).Text
                Case GetTextBoxNC1().Name
                    i1 = _vLabIndexes(GetCheckedListBox092().SelectedIndex + 1)
                    Chart.Legend.ValueLabels2(i1).Title.Text = CType(GetTextBoxNC1(), System.Windows.Forms.TextBox).Text
                Case GetTextBoxControl4().Name
                    i2 = _indexMapC(GetCheckedListControl28().SelectedIndex + 1)
                    Chart.Legend.SymbolLabels(i2).Title.Text = CType(GetTextBoxControl4(), System.Windows.Forms.TextBox).Text

                ' Any other text box stores no text and only refills the group list for the group
                ' currently selected.
                Case Else
                    Gi = Chart.Legend.GroupOrder(GetCheckedListBox094().SelectedIndex + 1)
                    FillGroupList(Gi)
            End Select

			' Redraws after every edit that passes the checks above, including the Case Else
			' branch.
			StartRedraw()

        End With

    End Sub
End Class
End Namespace
