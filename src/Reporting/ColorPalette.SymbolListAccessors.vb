Namespace Reporting
Partial Module ColorPalette

    ''' <summary>
    ''' The symbol tables of the plots hold three lists: Pnt (TotalCount entries, the style table),
    ''' FirstSet and SecondSet. The symbol buttons and the symbol lookup by code read them under
    ''' these names, in the same order.
    ''' </summary>
    Partial Public Structure PrintOptions
        Public ReadOnly Property PrimaryItems As LegendStructures.SymbolStructure()
            Get
                Return Pnt
            End Get
        End Property
        Public ReadOnly Property StandardSymbols As LegendStructures.SymbolStructure()
            Get
                Return Pnt
            End Get
        End Property
        Public ReadOnly Property SymbolTemplates As LegendStructures.SymbolStructure()
            Get
                Return Pnt
            End Get
        End Property
        Public ReadOnly Property SecondaryItems As LegendStructures.SymbolStructure()
            Get
                Return FirstSet
            End Get
        End Property
        Public ReadOnly Property ExtraSymbols As LegendStructures.SymbolStructure()
            Get
                Return FirstSet
            End Get
        End Property
        Public ReadOnly Property TertiaryItems As LegendStructures.SymbolStructure()
            Get
                Return SecondSet
            End Get
        End Property
        Public ReadOnly Property SizedSymbols As LegendStructures.SymbolStructure()
            Get
                Return SecondSet
            End Get
        End Property
        Public ReadOnly Property PrimaryCount As Integer
            Get
                Return TotalCount
            End Get
        End Property
        Public ReadOnly Property StandardSymbolCount As Integer
            Get
                Return TotalCount
            End Get
        End Property
        Public ReadOnly Property SecondaryCount As Integer
            Get
                Return FirstSetCount
            End Get
        End Property
        Public ReadOnly Property ExtraSymbolCount As Integer
            Get
                Return FirstSetCount
            End Get
        End Property
        Public ReadOnly Property TertiaryCount As Integer
            Get
                Return SecondSetCount
            End Get
        End Property
        ' The recently used list (saved under the same keys InitializeSymbolTables loads FirstSet from) and the defaults (SecondSet).
        Public ReadOnly Property Items As LegendStructures.SymbolStructure()
            Get
                Return FirstSet
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return FirstSetCount
            End Get
        End Property
        Public ReadOnly Property DefaultItems As LegendStructures.SymbolStructure()
            Get
                Return SecondSet
            End Get
        End Property
        Public ReadOnly Property DefaultCount As Integer
            Get
                Return SecondSetCount
            End Get
        End Property
    End Structure
End Module
End Namespace
