' Shared reporting state: the format objects and text fields, coded enums for file kinds, data
' kinds and processing flags, cloneable value records, cell-range records, conditional-format rule
' records, shared focus renderers and two custom grid cell types. FormattedCellType parses its
' format spec into a NumberFormat2 style once, at construction. On each paint it applies that
' style's conditional formatting and a factor value, and it shrinks general numeric formats until
' the text fits the cell. PrintSettings caps editor text at MaxTextLength and converts numeric
' text to and from Double around editing. Each FormattedCellType takes the NumberFormat reference
' held at the moment it is constructed, so that field needs setting before cells are built.
Namespace Reporting
Module Values

#Region "Constants"
    ''' <summary>
    ''' Used as the MaxLength of every PrintSettings editor, so typed or pasted text is capped at
    ''' 32767 characters.
    ''' </summary>
    Public Const MaxTextLength As Integer = 32767
#End Region

#Region "General Shared Methods"

    ''' <summary>
    ''' Assigned into each FormattedCellType's NumberFormat inside its constructor; cells built
    ''' while this is Nothing receive Nothing.
    ''' </summary>
    Public NumberFormat As Globalization.NumberFormatInfo
    Public DateFormat2 As Globalization.DateTimeFormatInfo

    'Shared variables


    Public PrimaryText As String

    Public SecondaryText As String

#End Region


#Region "Enums"

    ''' <summary>
    ''' Every member has an explicit code, and declaration order does not follow code order, so only
    ''' the assigned numbers identify a kind.
    ''' </summary>
    Public Enum _FileList
        Untitled = 0
        RENLEVO_S0z = -1
        RENLEVO_S0 = -2
        RENLEVO_8 = -3
        PASS_11 = -50
        ASCII_Delimited = -100
        ASCII_Fixed = -101
        ASCII_CSV = -102
        Value_Label = -103
        Access = 23
        dBase = 6
        Epi_Info = 32
        Excel_8 = 48
        Excel_XLS = 7
        Excel_XLSX = 54
        JMP = 35
        Gauss = 9
        LimDep = 33
        Lotus123 = 1
        Matlab = 29
        Minitab = 37
        Paradox = 10
        Quattro = 11
        R = 51
        SAS = 20
        SAS_7to9 = 38
        SAS_Transport = 12
        SPLUS = 17
        SPSS = 22
        SPSS_Portable = 13
        Stata = 14
        Statistica_v5 = 30
        Statistica_v7plus = 61
        Symphony = 15
        Systat = 16
        Html = 31
    End Enum

    Public Enum DataKind
        Primary = 0
        Secondary = 1
        Tertiary = 2
    End Enum
    ''' <summary>
    ''' Non-zero members are distinct powers of two, so they can be combined with Or and tested with
    ''' And; for example Primary Or Tertiary gives 5, while None (0) sets no bit.
    ''' </summary>
    Public Enum ProcessingOption
        None = 0
        Primary = 1
        Secondary = 2
        Tertiary = 4
    End Enum


#End Region

#Region "Structures"


    <Serializable()>
    Public Structure GetValueSelectType
        Implements System.ICloneable
        Dim maxactive, minactive As Integer
        Dim maximum, minimum As Double
        ''' <summary>
        ''' All four fields are value types, so the returned boxed copy shares nothing with the
        ''' source.
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            Dim gl As GetValueSelectType
            gl.maxactive = maxactive
            gl.minactive = minactive
            gl.maximum = maximum
            gl.minimum = minimum
            Return gl
        End Function
    End Structure


    ''' <summary>
    ''' Clone gives the copy its own Missing and ValOrder arrays, but the elements and Value still
    ''' point to the same objects, so mutating a shared object shows through both records.
    ''' </summary>
    <Serializable()>
    Public Structure ValueType
        Implements System.ICloneable
        Dim Value As Object
        Dim InternalType As ZENDEZO.Enums._InternalType
        Dim DataType As DataKind
        Dim Row, VarNo As Integer
        Dim IsMissing As Boolean
        Dim NumMissing As Integer
        Dim Missing() As Object

        Dim ValueSelect As GetValueSelectType
        Dim powertrans As Integer
        Dim addconstant As Double
        Dim formatflag As Integer
        Dim Format As String
        Dim ValOrder() As Object


        Dim VarId As Integer

        Public Function Clone() As Object Implements System.ICloneable.Clone

            ' New on a structure starts every field at its default; only the fields assigned below
            ' carry over.
            Dim vt As New ValueType
            vt.Value = Value
            vt.InternalType = InternalType
            vt.DataType = DataType
            vt.Row = Row
            vt.VarNo = VarNo
            vt.IsMissing = IsMissing
            vt.NumMissing = NumMissing
            ' Nothing arrays stay Nothing in the copy; Array.Clone copies only the element
            ' references.
            If Missing IsNot Nothing Then vt.Missing = DirectCast(Missing.Clone(), Object())
            vt.ValueSelect = DirectCast(ValueSelect.Clone(), GetValueSelectType)
            vt.powertrans = powertrans
            vt.addconstant = addconstant
            vt.formatflag = formatflag
            vt.Format = Format
            If ValOrder IsNot Nothing Then vt.ValOrder = DirectCast(ValOrder.Clone(), Object())
            vt.VarId = VarId

            Return vt


        End Function

    End Structure

#End Region

#Region "MacroFunctions"

    Public Structure CellLocation


        Dim Index As Integer

        Dim Count As Integer
        Dim Ranges() As PositionBlock

    End Structure

    Public Structure PositionBlock
        Dim StartRow As Integer
        Dim StartColumn As Integer

        Dim Rows() As Integer
        Dim Columns() As Integer

    End Structure

#End Region

#Region "Spreadsheet Enhancements"
    'FarPoint SS Formatting
    Structure NumberFormat2 'Stores condition properties.
        Dim BackColor As Color
        Dim Label As String
        Dim Priority As Integer
        ''' <summary>
        ''' Filled by FormatParser.ParseFormatSpec in FormattedCellType's constructor and passed to
        ''' ApplyConditionalFormat on every numeric paint.
        ''' </summary>
        Dim Rules() As NumericRule
        ''' <summary>
        ''' For non-numeric values FormattedCellType applies this color only when it differs from
        ''' the default Color.
        ''' </summary>
        Dim DefaultForeColor As Color
    End Structure

    Structure DateFormat 'Stores condition properties.
        Dim BackColor As Color
        Dim Label As String
        Dim Priority As Integer
        Dim Rules() As DateRule
        Dim DefaultForeColor As Color
    End Structure
    Structure NumericRule 'Stores subcondition properties.
        Dim Color As Color
        Dim LowerBound As Double
        Dim LowerOperator As FarPoint.Win.Spread.ComparisonOperator
        Dim UpperBound As Double
        Dim UpperOperator As FarPoint.Win.Spread.ComparisonOperator
        Dim Text As String
    End Structure
    Structure DateRule 'Stores subcondition properties.
        Dim Color As Color
        Dim LowerBound As Date
        Dim LowerOperator As FarPoint.Win.Spread.ComparisonOperator
        Dim UpperBound As Date
        Dim UpperOperator As FarPoint.Win.Spread.ComparisonOperator
        Dim Text As String
    End Structure

#End Region

#Region "Spreadsheet Panes"
    ''' <summary>
    ''' Single module-wide renderer instances; the solid one draws a light gray indicator of width
    ''' 1.
    ''' </summary>
    Friend EnhancedFocusRenderer As New FarPoint.Win.Spread.EnhancedFocusIndicatorRenderer()
    Friend SolidFocusRenderer As New FarPoint.Win.Spread.SolidFocusIndicatorRenderer(
        Color.LightGray, 1)
#End Region

#Region "Custom Cell Types"
    'Represents ValueCellType with 11-sf display limit and negative zero fix in case no m.g. If m.g. just reverts to prevent bug in instance of text cells.
    Friend NotInheritable Class FormattedCellType : Inherits FarPoint.Win.Spread.CellType.GeneralCellType
        Friend Style As NumberFormat2
        ''' <summary>
        ''' Passed to ProcDataHelpers.ApplyFactorValue on every paint, for numeric and non-numeric
        ''' values alike.
        ''' </summary>
        Dim factorVariable As Integer
        Sub New(Optional ByVal formatSpec As String = "General",
                        Optional ByVal variableIndex As Integer = 0)
            FormatParser.ParseFormatSpec(formatSpec,
                Style)
            Me.NumberFormat = Values.NumberFormat
            factorVariable = variableIndex
        End Sub

        ''' <summary>
        ''' A Nothing value returns before MyBase.PaintCell, so no text is drawn for it.
        ''' </summary>
        Public Overrides Sub PaintCell(g As Graphics, r As Rectangle, appearance As FarPoint.Win.Spread.Appearance,
                                       value As Object, isSelected As Boolean, isLocked As Boolean, zoomFactor As Single)
            If value Is Nothing Then Exit Sub
            Dim i As Integer = 0
            ' The fitting loops below overwrite FormatString, so the configured format is saved
            ' here and put back after painting; otherwise each paint would start from the last
            ' trial format.
            Dim originalFormat As String = MyBase.FormatString
            ' Converts the cell width to unzoomed units to match MeasureString on the unscaled
            ' font; a 200-pixel rectangle at zoom 2 gives 100.
            Dim cellwidth As Double = r.Width / zoomFactor
            If TypeOf value Is String Then
                value = Replace(value, StringTable.ReadString(279731), StringTable.ReadString(435247))
            End If
            ' IsNumeric also accepts numeric strings, so text that parses as a number takes the
            ' numeric, right-aligned branch.
            If IsNumeric(value) Then
                appearance.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
                IsDateFormat = False
                FormatParser.ApplyConditionalFormat(value, appearance.ForeColor,
                                               FormatString, Style)

                ProcDataHelpers.ApplyFactorValue(
                    factorVariable, value)

                ' Width fitting runs only for the format matching this table text (compared
                ' upper-cased) or an empty format; other formats are measured once in the Else
                ' branch.
                If UCase(FormatString) = StringTable.ReadString(383191) Or FormatString = "" Then
                    Dim cellvalue As String
                    Dim cellsize As Double

                    ' Tries formats ending in 11, 10, … 0; with i starting at 0, at most 12
                    ' attempts are made before i exceeds 11.
                    Do
                        FormatString = StringTable.ReadString(372941) & CStr(11 - i)
                        cellvalue = Format(value)
                        cellsize = g.MeasureString(cellvalue,
                                          appearance.Font).Width
                        i += 1
                    Loop Until cellsize < cellwidth Or i > 11
                    ' A width exactly equal to the cell width counts as fitting here, though the
                    ' loop above only exits early on strictly smaller widths.
                    If cellsize > cellwidth Then
                        i = 0
                        Do
                            ' Second pass builds a format whose run of '#' shrinks from 11
                            ' characters to none between two table texts, again with at most 12
                            ' attempts.
                            FormatString = StringTable.ReadString(260363) & New String("#", 11 - i) & StringTable.ReadString(560251)
                            cellvalue = Format(value)
                            cellsize = g.MeasureString(cellvalue,
                                     appearance.Font).Width
                            i += 1
                        Loop Until cellsize < cellwidth Or i > 11
                        ' Reached only when neither pass produced text narrower than the cell.
                        If cellsize > cellwidth Then FormatParser.FillTextToWidth(StringTable.ReadString(517849),
                                                                cellwidth, value, g, appearance)

                    End If
                Else
                    Dim cellsize As Double = g.MeasureString(Format(value),
                                                             appearance.Font).Width
                    If cellsize > cellwidth Then FormatParser.FillTextToWidth(StringTable.ReadString(517849), cellwidth, value, g, appearance)
                End If
            Else
                ' Non-numeric values skip all width fitting and conditional rules.
                ProcDataHelpers.ApplyFactorValue(factorVariable, value)
                appearance.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
                If Style.DefaultForeColor <> Nothing Then appearance.ForeColor = Style.DefaultForeColor
            End If

            ' Paints with the trial FormatString still in effect; the restore on the next line
            ' happens afterwards.
            MyBase.PaintCell(g, r, appearance, value, isSelected, isLocked, zoomFactor)
            MyBase.FormatString = originalFormat
        End Sub

        Public Overrides Property FormatString As String
            Get
                FormatString = MyBase.FormatString
            End Get
            Set(ByVal value As String)
                ' An empty format is replaced by a table default, so this setter never stores an
                ' empty string in the base class.
                If value = "" Then value = StringTable.ReadString(24607)
                MyBase.FormatString = value
            End Set
        End Property
    End Class

    'Reverts FpTextCellType without Copy/Paste validation to confine text to 32767.
    Friend NotInheritable Class PrintSettings : Inherits FarPoint.Win.Spread.CellType.TextCellType 'Allows full num formatting via #.000
        'retaining 11 signifiicant digit limits
        Friend EditFormat As String = StringTable.ReadString(251290)
        Sub New()
            MaxLength = MaxTextLength
        End Sub
        ''' <summary>
        ''' Numeric values, including numeric strings, are converted to Double and shown in
        ''' EditFormat; anything else reaches the editor unchanged.
        ''' </summary>
        Public Overrides Sub SetEditorValue(ByVal value As Object)
            If IsNumeric(value) Then
                MyBase.SetEditorValue(
                    Format(CType(value, Double), EditFormat))
            Else
                MyBase.SetEditorValue(value)
            End If
        End Sub
        ''' <summary>
        ''' Editor text that parses as a number comes back as a Double, so the cell stores a number
        ''' instead of text; other input is returned as entered.
        ''' </summary>
        Public Overrides Function GetEditorValue() As Object
            Dim val As Object = MyBase.GetEditorValue
            If IsNumeric(val) Then
                Return CType(val, Double)
            Else
                Return val
            End If
        End Function
    End Class

#End Region

#Region "Spreadsheet Global Functions"

#End Region

End Module
End Namespace
