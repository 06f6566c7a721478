Namespace Reporting
Partial Module Reporting2

    Partial Structure DecimalFormatType
        ''' <summary>The number pattern for panel choice JN at ndx places, under the names the report builders call: ToString(JN, ndx).</summary>
        Friend Function GetFormat(ByVal JN As Integer, ByVal ndx As Integer) As String
            Return ToString(JN, ndx)
        End Function
        Friend Function GetFormatString(ByVal JN As Integer, ByVal ndx As Integer) As String
            Return ToString(JN, ndx)
        End Function
        Friend Function BuildFormat(ByVal JN As Integer, ByVal ndx As Integer) As String
            Return ToString(JN, ndx)
        End Function
    End Structure

    Partial Structure DecimalFormatTypeAppraisalRatios
        ''' <summary>The appraisal report's name for ToString(JN, ndx).</summary>
        Friend Function GetFormat(ByVal JN As Integer, ByVal ndx As Integer) As String
            Return ToString(JN, ndx)
        End Function
    End Structure

    ''' <summary>
    ''' A data row of the descriptive tables: its row number is kept in Count and its group flags
    ''' in Items, read under the names each table builder uses.
    ''' </summary>
    Partial Structure ConfigItem
        Property RowNumber As Integer
            Get
                Return Count
            End Get
            Set(value As Integer)
                Count = value
            End Set
        End Property
        Property row As Integer
            Get
                Return Count
            End Get
            Set(value As Integer)
                Count = value
            End Set
        End Property
        Property GroupFlags As Integer()
            Get
                Return Items
            End Get
            Set(value As Integer())
                Items = value
            End Set
        End Property
        Property RowFreq As Integer()
            Get
                Return Items
            End Get
            Set(value As Integer())
                Items = value
            End Set
        End Property
        Property Levels As Integer()
            Get
                Return Items
            End Get
            Set(value As Integer())
                Items = value
            End Set
        End Property
        Property varval As Integer()
            Get
                Return Items
            End Get
            Set(value As Integer())
                Items = value
            End Set
        End Property
    End Structure

    ''' <summary>The two result-table ids Startup reads from the settings: Id1 and Id2.</summary>
    Partial Structure IdPair
        Property FirstId As Integer
            Get
                Return Id1
            End Get
            Set(value As Integer)
                Id1 = value
            End Set
        End Property
        Property SecondId As Integer
            Get
                Return Id2
            End Get
            Set(value As Integer)
                Id2 = value
            End Set
        End Property
    End Structure

    ''' <summary>The default result table's page size (Value1 by Value2) and its pending flag (Count).</summary>
    Partial Structure DoublePair
        Property PageWidth As Double
            Get
                Return Value1
            End Get
            Set(value As Double)
                Value1 = value
            End Set
        End Property
        Property PageHeight As Double
            Get
                Return Value2
            End Get
            Set(value As Double)
                Value2 = value
            End Set
        End Property
        Property Pending As Integer
            Get
                Return Count
            End Get
            Set(value As Integer)
                Count = value
            End Set
        End Property
    End Structure

    ''' <summary>The screen settings under the names the forms test: each is the scaling Startup works out.</summary>
    Partial Structure UserInfo
        ReadOnly Property HighDpi As Boolean
            Get
                Return IsScaled
            End Get
        End Property
        ReadOnly Property IsLargeDpi As Boolean
            Get
                Return IsScaled
            End Get
        End Property
        ReadOnly Property UseLargeImages As Boolean
            Get
                Return IsScaled
            End Get
        End Property
        ReadOnly Property ScaleFactor As Double
            Get
                Return ScaleX
            End Get
        End Property
        ''' <summary>The screen runs at 1440 twips to the inch.</summary>
        ReadOnly Property Twips1440 As Boolean
            Get
                Return ScreenTwipsPerInchX = 1440
            End Get
        End Property
    End Structure

    ''' <summary>The sizes the fitters load: the first size is Value1.</summary>
    Partial Structure IntSet5
        Property SpareInt39 As Integer
            Get
                Return Value1
            End Get
            Set(value As Integer)
                Value1 = value
            End Set
        End Property
        Property ChainIndex As Integer
            Get
                Return Value1
            End Get
            Set(value As Integer)
                Value1 = value
            End Set
        End Property
    End Structure

    Partial Structure ColorType
        ''' <summary>The palette panel's name for Components.</summary>
        Property Cells As Color3Type()
            Get
                Return Components
            End Get
            Set(value As Color3Type())
                Components = value
            End Set
        End Property
    End Structure

    Partial Structure Color3Type
        ''' <summary>The red, green and blue components (A), as the palette panel reads them.</summary>
        Property RGB As Integer()
            Get
                Return A
            End Get
            Set(value As Integer())
                A = value
            End Set
        End Property
    End Structure

    Partial Structure PlotSpec
        ''' <summary>The stripe pattern of the colour panel: Gap slots are skipped before each white and black pair.</summary>
        Dim Stripe As StripeSpec
        ''' <summary>The text spacing the colour panel sets when it loads.</summary>
        Dim TextFormat As TextSpacing
    End Structure

    Structure StripeSpec
        Dim Gap As Integer
    End Structure

    Structure TextSpacing
        Dim HorzScale As Integer
        Dim CharSpacing As Integer
    End Structure

    Partial Structure SymbolColorTable
        ''' <summary>The colour panel's name for the slots 0 to MaxColor (ColorInfo).</summary>
        ReadOnly Property Segments As SymbolColorSlot()
            Get
                Return ColorInfo
            End Get
        End Property
    End Structure

    Partial Structure SymbolColorSlot
        ''' <summary>The slot's category, 0 when the slot is unused.</summary>
        ReadOnly Property State As Integer
            Get
                Return Category
            End Get
        End Property
    End Structure

    Partial Structure TextFormat
        ''' <summary>The decimal places FormatValue writes a value with.</summary>
        Dim Decimals As Integer
    End Structure

    Partial Structure NamedRange
        ''' <summary>The registration text the About box shows, kept in Name.</summary>
        ReadOnly Property RegistrationCode As String
            Get
                Return Name
            End Get
        End Property
    End Structure

End Module
End Namespace
