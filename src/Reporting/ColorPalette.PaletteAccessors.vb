Namespace Reporting
Partial Module ColorPalette

    ' The report writers grow and trim their 1-based string and object tables under these names;
    ' ExpandMatrix does the work.
    Sub ResizeMatrix(ByVal NC1 As Integer, ByVal NC2 As Integer, ByRef AA(,) As String)
        ExpandMatrix(NC1, NC2, AA)
    End Sub
    Sub ResizeArray(ByVal NC1 As Integer, ByVal NC2 As Integer, ByRef AA(,) As String)
        ExpandMatrix(NC1, NC2, AA)
    End Sub
    Sub ResizeArray(ByVal NC1 As Integer, ByVal NC2 As Integer, ByRef AA(,) As Object)
        ExpandMatrix(NC1, NC2, AA)
    End Sub
    Sub TrimStyleRows(ByVal NC1 As Integer, ByVal NC2 As Integer, ByRef AA(,) As String)
        ExpandMatrix(NC1, NC2, AA)
    End Sub
    Sub ResizePreserve(ByVal NC1 As Integer, ByVal NC2 As Integer, ByRef AA(,) As Object)
        ExpandMatrix(NC1, NC2, AA)
    End Sub
    ''' <summary>A new, empty storage table with upper bounds (NC1, NC2).</summary>
    Sub CreateStorageOneD(ByVal NC1 As Integer, ByVal NC2 As Integer, ByRef AA(,) As Object)
        ReDim AA(NC1, NC2)
    End Sub

    Partial Public Structure BorderStyle2
        ' The colour table as ARGB values: the basic colours (Colors, 1 to ColorCount), then the
        ' saturation and hue rows. The plot code reads the basic colours under several names.
        ReadOnly Property MaxBasicIndex As Integer
            Get
                Return ColorCount
            End Get
        End Property
        ReadOnly Property BaseCount As Integer
            Get
                Return ColorCount
            End Get
        End Property
        ReadOnly Property BasicRowCounts As Integer()
            Get
                Return Colors
            End Get
        End Property
        ReadOnly Property BaseColors As Integer()
            Get
                Return Colors
            End Get
        End Property
        ReadOnly Property ColorSets As Integer()
            Get
                Return Colors
            End Get
        End Property
        ReadOnly Property ArgbValues As Integer()
            Get
                Return Colors
            End Get
        End Property
        ' The dialogs paint themselves with the table's background colour under these names.
        ReadOnly Property FormBackground As System.Drawing.Color
            Get
                Return BackColor
            End Get
        End Property
        ReadOnly Property FormColor As System.Drawing.Color
            Get
                Return BackColor
            End Get
        End Property
        ReadOnly Property MainMenuBackColor As System.Drawing.Color
            Get
                Return BackColor
            End Get
        End Property
        ReadOnly Property DialogBackColor As System.Drawing.Color
            Get
                Return BackColor
            End Get
        End Property
        ReadOnly Property ControlBackColor As System.Drawing.Color
            Get
                Return BackColor
            End Get
        End Property
        ReadOnly Property BackColor_LightSteelBlue As System.Drawing.Color
            Get
                Return BackColor
            End Get
        End Property
        ReadOnly Property Color_FormLoad As System.Drawing.Color
            Get
                Return BackColor
            End Get
        End Property
    End Structure

    Partial Public Structure PaletteLayout
        ' The fill table: Cells 1 to MaxIndex (basic fills, then patterns and gradients), then
        ' the saturation row (RowHeaders, 1 to RowCount) and the hue row (ColumnHeaders, 1 to
        ' ColumnCount). The fill buttons number them in that order.
        ReadOnly Property Count As Integer
            Get
                Return MaxIndex
            End Get
        End Property
        ReadOnly Property MaxBasicIndex As Integer
            Get
                Return MaxIndex
            End Get
        End Property
        ReadOnly Property BaseCount As Integer
            Get
                Return MaxIndex
            End Get
        End Property
        ReadOnly Property MaxSaturationIndex As Integer
            Get
                Return RowCount
            End Get
        End Property
        ReadOnly Property MaxHueIndex As Integer
            Get
                Return ColumnCount
            End Get
        End Property
        ReadOnly Property Items As LegendStructures.FillStructure()
            Get
                Return Cells
            End Get
        End Property
        ReadOnly Property Fills As LegendStructures.FillStructure()
            Get
                Return Cells
            End Get
        End Property
        ReadOnly Property PrimaryItems As LegendStructures.FillStructure()
            Get
                Return Cells
            End Get
        End Property
        ReadOnly Property ColorSets As LegendStructures.FillStructure()
            Get
                Return Cells
            End Get
        End Property
        ReadOnly Property BasicRowCounts As LegendStructures.FillStructure()
            Get
                Return Cells
            End Get
        End Property
        ReadOnly Property BaseColors As LegendStructures.FillStructure()
            Get
                Return Cells
            End Get
        End Property
        ReadOnly Property SaturationRowCounts As LegendStructures.FillStructure()
            Get
                Return RowHeaders
            End Get
        End Property
        ReadOnly Property SecondaryItems As LegendStructures.FillStructure()
            Get
                Return RowHeaders
            End Get
        End Property
        ReadOnly Property ColorSets2 As LegendStructures.FillStructure()
            Get
                Return RowHeaders
            End Get
        End Property
        ReadOnly Property HueRowCounts As LegendStructures.FillStructure()
            Get
                Return ColumnHeaders
            End Get
        End Property
        ReadOnly Property TertiaryItems As LegendStructures.FillStructure()
            Get
                Return ColumnHeaders
            End Get
        End Property
        ReadOnly Property ColorSets3 As LegendStructures.FillStructure()
            Get
                Return ColumnHeaders
            End Get
        End Property
    End Structure

    Partial Public Structure SeriesOptions
        ' The line-pattern table: Count14 dash patterns in Points.
        ReadOnly Property ItemCount As Integer
            Get
                Return Count14
            End Get
        End Property
        ReadOnly Property DashPat As LegendStructures.PointBuffer()
            Get
                Return Points
            End Get
        End Property
    End Structure

End Module
End Namespace
