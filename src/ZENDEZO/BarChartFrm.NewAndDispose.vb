' Holds the form's per-instance state and handles its construction and teardown: the constructor
' runs the designer setup, and Dispose releases the component container before the base form
' cleans up.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.PowerPacks
Imports Nevron.Chart.WinForm
Imports Nevron.Chart
Imports System.Collections.Generic
Imports RenlevoControls
Imports System.Drawing.Printing
Imports Extreme.Statistics
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports System.ComponentModel

Namespace ZENDEZO
Partial Public NotInheritable Class BarChartFrm
	Inherits System.Windows.Forms.Form
	Dim _selectedTabButton As New ButtonOrange
	Dim _isLoading2 As Boolean = False
	Dim _columnIndexA As Integer = 0
	Dim _isLoaded As Boolean = False
	''' <summary>
	''' In Visual Basic the bound is the highest index, so this array holds 9 strings (indices 0
	''' through 8); _indexMapA likewise has 9 slots and _indexMapB has 17.
	''' </summary>
	Dim _labelTexts(8) As String
	Dim _indexMapA(8) As Integer
	Dim _indexMapB(16) As Integer
	Dim _flagA As Boolean = False
	Dim _flagB As Boolean = False
	Dim _isLoading As Integer = 1
	Dim _valueD As Integer = 0
	Dim _valueE As Integer = 0
	Dim _itemCollection As Collection = New Collection
	Dim _counterA As Integer = 0
	Dim _counterB As Integer = 0

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub

	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()>
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		Try
			' The components are released only when Disposing is True; when it is False, only the
			' base form's cleanup runs.
			If Disposing Then
				If Not _components Is Nothing Then
					_components.Dispose()
				End If
			End If
		Finally
			' This sits in Finally so the base form is disposed even if releasing the components
			' throws.
			MyBase.Dispose(Disposing)
		End Try
	End Sub
End Class
End Namespace
