' Writes two matrix blocks into the shared _reportState: first the cross-product matrix beside its
' inverse with a determinant row, then the variance-covariance matrix. Each block follows the same
' sequence: a title, header rows through Invoke, value rows through AppendValues, and then
' ApplyKeepTogetherLayout with identical settings. Both blocks branch on _linReg.NoIntercept, so
' index 0 appears only when it equals zero.
Option Strict Off
Option Explicit On
Namespace Reporting
	Partial Friend NotInheritable Class RegressionReport7

		''' <summary>
		''' Reads only _linReg and writes _determinantValue, so _linReg must already hold its
		''' matrices, Determinant and format settings when this runs.
		''' </summary>
		Private Sub WriteDeterminantReport()

			Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(649229), 0, _reportState)

			' Zero selects the wider layout, which includes row and column 0. Any other value
			' drops index 0 and keeps only index 1 plus the single entry at (2,2).
			If _linReg.NoIntercept = 0 Then

				' Header cells are passed as text-and-flag pairs, with 0 for plain text, followed
				' by _reportState. These two header rows set six columns: a label, three
				' cross-product columns and two inverse columns.
				Call AutoReportModule.Invoke("", 0, StringTable.ReadString(1060445), 0, StringTable.ReadString(1060445), 0, StringTable.ReadString(1159770), 0, StringTable.ReadString(655761), 0, StringTable.ReadString(655761), 0, "", 0, _reportState)
				Call AutoReportModule.Invoke(StringTable.ReadString(449252), 0, StringTable.ReadString(5922), 0, StringTable.ReadString(28406), 0, StringTable.ReadString(20632), 0, StringTable.ReadString(5922), 0, StringTable.ReadString(28406), 0, "", 0, _reportState)
				' Each number cell is formatted with FormatMatrix and paired with DoubleFlag. Row
				' r shows CrossProductMatrix(r,0..2) followed by
				' InverseCrossProductMatrix(r,0..1).
				Call AutoReportModule.AppendValues(StringTable.ReadString(5922), 0, ListSamples.FormatNumberValue(_linReg.CrossProductMatrix(0, 0), _linReg.FormatMatrix), _linReg.DoubleFlag, ListSamples.FormatNumberValue(_linReg.CrossProductMatrix(0, 1), _linReg.FormatMatrix), _linReg.DoubleFlag, ListSamples.FormatNumberValue(_linReg.CrossProductMatrix(0, 2), _linReg.FormatMatrix), _linReg.DoubleFlag, ListSamples.FormatNumberValue(_linReg.InverseCrossProductMatrix(0, 0), _linReg.FormatMatrix), _linReg.DoubleFlag, ListSamples.FormatNumberValue(_linReg.InverseCrossProductMatrix(0, 1), _linReg.FormatMatrix), _linReg.DoubleFlag, _reportState, "", 0)
				Call AutoReportModule.AppendValues(StringTable.ReadString(28406), 0, ListSamples.FormatNumberValue(_linReg.CrossProductMatrix(1, 0), _linReg.FormatMatrix), _linReg.DoubleFlag, ListSamples.FormatNumberValue(_linReg.CrossProductMatrix(1, 1), _linReg.FormatMatrix), _linReg.DoubleFlag, ListSamples.FormatNumberValue(_linReg.CrossProductMatrix(1, 2), _linReg.FormatMatrix), _linReg.DoubleFlag, ListSamples.FormatNumberValue(_linReg.InverseCrossProductMatrix(1, 0), _linReg.FormatMatrix), _linReg.DoubleFlag, ListSamples.FormatNumberValue(_linReg.InverseCrossProductMatrix(1, 1), _linReg.FormatMatrix), _linReg.DoubleFlag, _reportState, "", 0)
				' This row fills only the third cross-product column, with
				' CrossProductMatrix(2,2). The other cells are blank so the row keeps its
				' six-column width.
				Call AutoReportModule.AppendValues(StringTable.ReadString(1159777), 0, "", _linReg.DoubleFlag, "", _linReg.DoubleFlag, ListSamples.FormatNumberValue(_linReg.CrossProductMatrix(2, 2), _linReg.FormatMatrix), _linReg.DoubleFlag, "", _linReg.DoubleFlag, "", _linReg.DoubleFlag, _reportState, "", 0)

				' Computes the 2x2 determinant of the inverse block as a*d - c*b. For inverse
				' entries (0,0)=2, (0,1)=1, (1,0)=0.5 and (1,1)=3, the result is 2*3 - 0.5*1 =
				' 5.5.
				_determinantValue = _linReg.InverseCrossProductMatrix(0, 0) * _linReg.InverseCrossProductMatrix(1, 1) - _linReg.InverseCrossProductMatrix(1, 0) * _linReg.InverseCrossProductMatrix(0, 1)

				' _linReg.Determinant is placed under the CrossProductMatrix(.,1) column, and the
				' value computed above goes under the last inverse column.
				Call AutoReportModule.AppendValues(StringTable.ReadString(858625), 0, "", 0, ListSamples.FormatNumberValue(_linReg.Determinant, _linReg.FormatMatrix), _linReg.DoubleFlag, "", 0, "", 0, ListSamples.FormatNumberValue(_determinantValue, _linReg.FormatMatrix), _linReg.DoubleFlag, _reportState, "", 0)

			Else
				' The no-intercept table has four columns: a label, two cross-product columns and
				' one inverse column.
				Call AutoReportModule.Invoke("", 0, StringTable.ReadString(1060445), 0, StringTable.ReadString(1159770), 0, StringTable.ReadString(655761), 0, _reportState)
				Call AutoReportModule.Invoke(StringTable.ReadString(449252), 0, StringTable.ReadString(28406), 0, StringTable.ReadString(20632), 0, StringTable.ReadString(28406), 0, _reportState)
				' Only row 1 is listed, so its single inverse entry at (1,1) forms the whole
				' inverse block.
				Call AutoReportModule.AppendValues(StringTable.ReadString(28406), 0, ListSamples.FormatNumberValue(_linReg.CrossProductMatrix(1, 1), _linReg.FormatMatrix), _linReg.DoubleFlag, ListSamples.FormatNumberValue(_linReg.CrossProductMatrix(1, 2), _linReg.FormatMatrix), _linReg.DoubleFlag, ListSamples.FormatNumberValue(_linReg.InverseCrossProductMatrix(1, 1), _linReg.FormatMatrix), _linReg.DoubleFlag, _reportState, "", 0)
				Call AutoReportModule.AppendValues(StringTable.ReadString(1159777), 0, "", 0, ListSamples.FormatNumberValue(_linReg.CrossProductMatrix(2, 2), _linReg.FormatMatrix), _linReg.DoubleFlag, _reportState, "", 0)
				' With a one-entry inverse block, InverseCrossProductMatrix(1,1) itself fills the
				' inverse-determinant slot, so no product is computed in this branch.
				Call AutoReportModule.AppendValues(StringTable.ReadString(858625), 0, ListSamples.FormatNumberValue(_linReg.Determinant, _linReg.FormatMatrix), _linReg.DoubleFlag, "", 0, ListSamples.FormatNumberValue(_linReg.InverseCrossProductMatrix(1, 1), _linReg.FormatMatrix), _linReg.DoubleFlag, _reportState, "", 0)

			End If

			' Closes the first block. Its settings are the same as those used for the second block
			' below.
			Call AutoReportModule.ApplyKeepTogetherLayout(_reportState, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

			Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1159792), 0, _reportState)

			' Same intercept test as above. Here it picks between a 2x2 variance-covariance table
			' and a single cell.
			If _linReg.NoIntercept = 0 Then
				Call AutoReportModule.Invoke("", 0, StringTable.ReadString(1159903), 0, StringTable.ReadString(1159903), 0, _reportState)
				Call AutoReportModule.Invoke(StringTable.ReadString(449252), 0, StringTable.ReadString(5922), 0, StringTable.ReadString(28406), 0, _reportState)
				Call AutoReportModule.AppendValues(StringTable.ReadString(1159914), 0, ListSamples.FormatNumberValue(_linReg.VarianceCovariance(0, 0), _linReg.FormatMatrix), _linReg.DoubleFlag, ListSamples.FormatNumberValue(_linReg.VarianceCovariance(0, 1), _linReg.FormatMatrix), _linReg.DoubleFlag, _reportState, "", 0)
				Call AutoReportModule.AppendValues(StringTable.ReadString(1159929), 0, ListSamples.FormatNumberValue(_linReg.VarianceCovariance(1, 0), _linReg.FormatMatrix), _linReg.DoubleFlag, ListSamples.FormatNumberValue(_linReg.VarianceCovariance(1, 1), _linReg.FormatMatrix), _linReg.DoubleFlag, _reportState, "", 0)
			Else
				' With no intercept, only VarianceCovariance(1,1) is shown, under a single column
				' header.
				Call AutoReportModule.Invoke("", 0, StringTable.ReadString(1159903), 0, _reportState)
				Call AutoReportModule.Invoke(StringTable.ReadString(449252), 0, StringTable.ReadString(28406), 0, _reportState)
				Call AutoReportModule.AppendValues(StringTable.ReadString(1159929), 0, ListSamples.FormatNumberValue(_linReg.VarianceCovariance(1, 1), _linReg.FormatMatrix), _linReg.DoubleFlag, _reportState, "", 0)
			End If

			' Closes the variance-covariance block, which is the last content this method adds to
			' _reportState.
			Call AutoReportModule.ApplyKeepTogetherLayout(_reportState, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

		End Sub

	End Class
End Namespace
