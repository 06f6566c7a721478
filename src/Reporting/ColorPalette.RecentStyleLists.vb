Namespace Reporting
Partial Module ColorPalette

    Partial Public Structure AxisOptions
        ''' <summary>
        ''' The recently used line styles, most recent first (MoveLineToFront), and the second list
        ''' saved beside them; each is kept from 1 to its Max index.
        ''' </summary>
        Dim HueRowCounts() As LegendStructures.LineStructure
        Dim MaxHueIndex As Integer
        Dim SaturationRowCounts() As LegendStructures.LineStructure
        Dim MaxSaturationIndex As Integer

        ''' <summary>The stock styles (1 to 120) are the primary lines.</summary>
        Property PrimaryItems As LegendStructures.LineStructure()
            Get
                Return PrimaryLines
            End Get
            Set(value As LegendStructures.LineStructure())
                PrimaryLines = value
            End Set
        End Property
        Property StockLineStyles As LegendStructures.LineStructure()
            Get
                Return PrimaryLines
            End Get
            Set(value As LegendStructures.LineStructure())
                PrimaryLines = value
            End Set
        End Property
        ''' <summary>MoveLineToFront's names for the recent list.</summary>
        Property Items As LegendStructures.LineStructure()
            Get
                Return HueRowCounts
            End Get
            Set(value As LegendStructures.LineStructure())
                HueRowCounts = value
            End Set
        End Property
        ReadOnly Property Count As Integer
            Get
                Return MaxHueIndex
            End Get
        End Property
    End Structure

    Partial Public Structure LegendItem
        ''' <summary>
        ''' The recently used gradients, most recent first (MoveGradientToFront), and the second list
        ''' saved beside them; each is kept from 1 to its Max index.
        ''' </summary>
        Dim HueRowCounts() As LegendStructures.GradientStructure
        Dim MaxHueIndex As Integer
        Dim SaturationRowCounts() As LegendStructures.GradientStructure
        Dim MaxSaturationIndex As Integer

        ''' <summary>MoveGradientToFront's names for the recent list.</summary>
        Property Items As LegendStructures.GradientStructure()
            Get
                Return HueRowCounts
            End Get
            Set(value As LegendStructures.GradientStructure())
                HueRowCounts = value
            End Set
        End Property
        ReadOnly Property Count As Integer
            Get
                Return MaxHueIndex
            End Get
        End Property
    End Structure

    Partial Public Structure BorderStyle2
        ' The form background the dialogs paint themselves with.
        ReadOnly Property FormBackColor As System.Drawing.Color
            Get
                Return BackColor
            End Get
        End Property
    End Structure

End Module
End Namespace
