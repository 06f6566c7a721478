' Holds the controls and working state of a multi-step text import dialog with delimiter,
' fixed-format, encoding, preview and progress panels. The constructor builds the designer layout,
' keeps the value returned by cloning the caller's file description, and takes its first name as
' the path to read. Problems found in the constructor are reported through a message box and the
' HasError flag, not by throwing, so callers should check HasError before showing the form.
' Dispose releases the designer's component container and then always lets the base form clean up.
Imports VB = Microsoft.VisualBasic
Imports System.Math

Namespace Reporting
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend NotInheritable Class ImportForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared WithEvents so Handles clauses in the class can bind to their events; the instances
    ''' are created and placed by InitializeComponent.
    ''' </summary>
    Friend WithEvents _tableList As RenlevoControls.ListBoxNC
    Friend WithEvents _label5 As RenlevoControls.LabelNC
    Friend WithEvents _asciiTextBox As RenlevoControls.TextBoxNC
    Friend WithEvents _otherRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents _spaceRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents _tabRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents _semicolonRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents _commaRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents _spaceTabRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents _otherDelimiterBox As RenlevoControls.TextBoxNC
    Friend WithEvents _label4 As RenlevoControls.LabelNC
    Friend WithEvents _fixedFormatLabel As RenlevoControls.LabelNC
    Friend WithEvents _label6 As RenlevoControls.LabelNC
    Friend WithEvents _label9 As RenlevoControls.LabelNC
    Friend WithEvents _selectAllButton As RenlevoControls.ButtonNC
    Friend WithEvents _richTextBox As System.Windows.Forms.RichTextBox
    Friend WithEvents _pictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents _formBackPanel As RenlevoControls.PanelFormBack
    Friend WithEvents _finishButton As RenlevoControls.ButtonNC
    Friend WithEvents _nextButton As RenlevoControls.ButtonNC
    Friend WithEvents _backButton As RenlevoControls.ButtonNC
    Friend WithEvents _buttonsPanel As RenlevoControls.PanelNC
    Friend WithEvents _blueBorderPanel1 As RenlevoControls.PanelBlueBorder
    Friend WithEvents _labelTopPanel1 As RenlevoControls.PanelLabelTop
    Friend WithEvents _delimitersGroup As RenlevoControls.PanelNC
    Friend WithEvents _fixedFormatGroup As RenlevoControls.PanelNC
    Friend WithEvents _blueBorderPanel2 As RenlevoControls.PanelBlueBorder
    Friend WithEvents _textPreviewGroup As RenlevoControls.PanelHeadingUnderlineTop
    Friend WithEvents _tableGroup As RenlevoControls.PanelNC
    Friend WithEvents _addOptionsGroup As RenlevoControls.PanelHeadingUnderlineTop
    Friend WithEvents _label1 As RenlevoControls.LabelNC
    Friend WithEvents _label2 As RenlevoControls.LabelNC
    Friend WithEvents _linesPerObsBox As RenlevoControls.ComboBoxNC
    Friend WithEvents _varNamesRowBox As RenlevoControls.ComboBoxNC
    Friend WithEvents _textTypeGroup As RenlevoControls.PanelNC
    Friend WithEvents _delimitedRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents _dataPreviewGroup As RenlevoControls.PanelHeadingUnderlineTop
    Friend WithEvents _blueBorderPanel3 As RenlevoControls.PanelBlueBorder
    Friend WithEvents _panelNc2 As RenlevoControls.PanelNC
    Friend WithEvents _tableLayoutPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents _importInfoGroup As RenlevoControls.PanelNC
    Friend WithEvents _progressGroup As RenlevoControls.PanelNC
    Friend WithEvents _hideNonImportColsCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents _doNotImportButton As RenlevoControls.ButtonNC
    Friend WithEvents _selectAllColsButton As RenlevoControls.ButtonNC
    Friend WithEvents _encodingGroup As RenlevoControls.PanelNC
    Friend WithEvents _encodingCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents _labelNc1 As RenlevoControls.LabelNC

#Region " MAIN FORM VARIABLES USED LOCALLY "

    ''' <summary>
    ''' Holds the value returned by fileInfo.Clone rather than the caller's reference, and is Friend
    ''' so other code in the assembly can read it after construction.
    ''' </summary>
    Friend SourceFile As AppEnums.FileInfoType
    Private _filePath As String
    Private _columnCount As Integer
    Private _columnInfos() As AppEnums.ColumnInfo
    Private RowCount As Integer
    ''' <summary>
    ''' Created by the field initializer, which in VB runs before the constructor body, so it
    ''' already exists when InitializeComponent is called.
    ''' </summary>
    Private _reader As DataSession = New DataSession()
    Friend HasError As Boolean
    Private _isPreviewReady As Boolean
    Private _isFixedWidth As Boolean
    Private IsImportComplete As Boolean
    Private _encodingName As String
    Private _layoutStep As Integer
    Private _columnCount2 As Integer
    Private _displayMode As Integer
    Private _hasHeaderRow As Boolean
    Private _statusPrefix As String
    Private FieldCounts() As Integer
    Private _hasHeaderRow2 As Boolean
    ''' <summary>
    ''' Starts True, so the form begins in the dirty state before any preview has been built.
    ''' </summary>
    Private _isDirty As Boolean = True
    Private _formatCode As String
    Private _selectedIndex As Integer
    Private FieldLengths(,) As Integer
    Private FieldStarts(,) As Integer
    Private _maxLines As Integer
    Private _currentStep As Integer
    Private _totalSteps As Integer
    Private _importedRows As Integer
    Private TableCount As Integer
    Private _errorCount As Integer
    Private _pageIndex As Integer
    Private _columnNames() As String
    Private TableIndexes() As Integer
    ''' <summary>
    ''' Starts True, so columns begin as auto-named.
    ''' </summary>
    Private _isColumnAutoNamed As Boolean = True
    Private _fieldCount As Integer
    ''' <summary>
    ''' VB array bounds are upper indexes, so this holds two names (0 and 1) and _cellValues is a 2
    ''' by 2 array.
    ''' </summary>
    Private _fieldNames(1) As String
    Private ImportRange As DerivativeConstants.ImportOptions
    ''' <summary>
    ''' Starts at FilterState(0).
    ''' </summary>
    Private _layoutMode As AppEnums.FilterState = New AppEnums.FilterState(0)
    Private _cellType As Values.FormattedCellType = New Values.FormattedCellType(StringTable.ReadString(251290), 0)
    Private _cellValues(1, 1) As Object
    ''' <summary>
    ''' A compile-time constant of 50, so changing it needs a rebuild.
    ''' </summary>
    Private Const MaxRowsPerPass As Integer = 50
    Private _firstRow As Integer
    Private RecordCount As Integer
    Private _dataRowStart As Integer
    ''' <summary>
    ''' Starts at 300 and is an ordinary field, unlike MaxRowsPerPass.
    ''' </summary>
    Private _autoFitLimit As Integer = 300
    Private _rowHeaderRenderer As FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer()
#End Region

#Region " Form New/Init/Closing/Resize Procedures "
    ''' <summary>
    ''' InitializeComponent must come first so every control field is assigned before anything else
    ''' in the constructor runs.
    ''' </summary>
    Public Sub New(ByVal fileInfo As AppEnums.FileInfoType)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        SourceFile = CType(fileInfo.Clone, AppEnums.FileInfoType)
        ' Takes element 0 of Name, so a Name array with no elements would throw here.
        _filePath = SourceFile.Name(0)


        ' When IsEmptyName returns True construction ends with HasError still False; any other
        ' result takes the error branch below.
        If PathHelper.IsEmptyName(_filePath) Then
        Else
            ' Resets the cursor to the default arrow before the message box appears.
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Dim Result As MsgBoxResult
            ' The message is three lines joined with vbCrLf: UpdateMessages entry 476, the path,
            ' then entry 477.
            Result = MsgBox(GlobalSettings.UpdateMessages(476) + vbCrLf + _filePath + vbCrLf + GlobalSettings.UpdateMessages(477))
            HasError = True
            ' Leaves the constructor with the form fully built; only HasError tells the caller
            ' that something went wrong.
            Exit Sub
        End If


    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)

        ' The Finally block makes MyBase.Dispose run even if disposing the component container
        ' throws.
        Try

            ' Managed components are released only on an explicit Dispose call (disposing True),
            ' not when called from finalization.
            If disposing Then
                If _components IsNot Nothing Then
                    _components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

#End Region
End Class
End Namespace
