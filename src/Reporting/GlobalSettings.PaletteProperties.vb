Namespace Reporting
    Partial Module GlobalSettings

        ''' <summary>
        ''' The program's colour table is kept in DefaultBorder (InitializeColorTables fills it);
        ''' the plot and form code reads it under this name.
        ''' </summary>
        Public ReadOnly Property ColorPalette As Reporting.ColorPalette.BorderStyle2
            Get
                Return DefaultBorder
            End Get
        End Property

        ''' <summary>The fill table (basic fills, saturation and hue rows) is kept in DefaultGraphicsStyle.</summary>
        Public ReadOnly Property DefaultColorPalette As Reporting.ColorPalette.PaletteLayout
            Get
                Return DefaultGraphicsStyle
            End Get
        End Property

        ''' <summary>The screen settings of the user, kept in CurrentUserInfo (IsHighDpi is read there too).</summary>
        Public ReadOnly Property DpiOptions As Reporting2.UserInfo
            Get
                Return CurrentUserInfo
            End Get
        End Property

        ''' <summary>The primary symbol-shape table, kept in TitleTextFormat (InitializeCodeTables fills its codes).</summary>
        Public ReadOnly Property PrimaryCodeTable As LegendStructures.TextFormat
            Get
                Return TitleTextFormat
            End Get
        End Property

        ''' <summary>The radius symbols and pie slices are scaled by.</summary>
        Public DefaultSymbolRadius As Single

        ''' <summary>The violin plot's save dialog: the folder last saved to and the files saved so far.</summary>
        Public LastDirectory2 As String
        Public SaveCount As Integer

        ''' <summary>1 while the violin plot's option panel is locked open.</summary>
        Public LockState As Integer

    End Module
End Namespace
