Namespace ZENDEZO
''' <summary>
''' The enums the forms and plot code name inside Enums that no other part declares. Values come
''' from the numbers the code shows (a name's numeric suffix, the numeric design switch of the
''' group-sequential forms, the values of _GraphicsInitType that GraphicsInitType also holds);
''' elsewhere they run in order.
''' </summary>
Partial Public Module Enums

    ''' <summary>The group-sequential design of the one-sample forms; GSOnePoissonNI switches on the same numbers.</summary>
    Enum Design
        HP3 = 1
        HP3A = 2
        HP4 = 3
        HP5 = 4
        HP6 = 5
        HP7 = 6
        HP8 = 7
        HPGeneral = 8
        HP9 = 9
    End Enum
    Enum GroupSequentialDesign
        OBF = 1
        Pocock = 2
        WT = 3
        HSD = 4
        meOBF = 5
        mePocock = 6
        meWT = 7
        meHSD = 8
        meConst = 9
    End Enum
    Enum GroupSequentialPlotType
        ZDF = 0
        ZDT = 1
    End Enum
    Enum TAIL
        ABOVE = 1
        BELOW = 2
    End Enum
    Enum TailType
        Lower = 0
    End Enum
    Enum _OnOff
        Off = 0
        [On] = 1
    End Enum
    Enum _YesNoType
        No = 0
        Yes = 1
    End Enum
    Enum _TrueFalse
        [False] = 0
    End Enum
    Enum _ShowType
        Hide = 0
        Show = 1
    End Enum
    Enum _Options
        Uncheck = 0
    End Enum
    Enum _CustomExtendLine
        No = 0
    End Enum
    Enum _Custom
        Custom = 0
    End Enum
    ''' <summary>The spin controls of the option panels, numbered by the suffix of each name.</summary>
    Enum _UpDownType
        Points_Scale_139 = 139
        Points_Scale_140 = 140
        Degrees_Freedom_167 = 167
        Selected_Plot_Index_704 = 704
        Maximum_Lag_848 = 848
        Minimum_Lag_849 = 849
        Maximum_Lag_850 = 850
        Time_Series_Plot_Title_905 = 905
        Time_Series_X_Label_906 = 906
        Time_Series_Y_Label_907 = 907
        Weight_1152 = 1152
        Residual_1153 = 1153
        Selection_1225 = 1225
        Selection_1226 = 1226
    End Enum
    ''' <summary>How a plot window starts; the same numbers as _GraphicsInitType, which GraphicsInitType holds.</summary>
    Enum _GraphInit
        Native = 0
        Blank = 1
        FromOutsideWithData = 2
    End Enum
    Enum _GLabSymDisplayType
        AsALine = 0
        AsARectangle = 1
        AsAnEllipse = 2
    End Enum
    Enum _ValueGroupType
        BrushTransparencyStruct = 0
        ZValueStruct = 1
    End Enum
    Enum LegendVertSpacingStyle
        MaxBoxLine = 0
        TextLine = 1
    End Enum
    Enum _VertSpacingType
        MaxOfSymbolAndText = 0
        SymbolHeight = 1
        FormatSource2 = 2
    End Enum
    Enum _Shape
        Ellipse = 0
        Line_Renamed = 1
    End Enum
    Enum _OrientationType
        Horizontal = 0
        Vertical = 1
    End Enum
    Enum _Orientation
        Horizontal = 0
        Vertical = 1
    End Enum
    Enum _LegendLabelColorSource
        Text = 0
    End Enum
    Enum _AxisLogFormat
        Auto = 0
    End Enum
    ''' <summary>Log has the number _AxisScale gives it.</summary>
    Enum _AxisScaleType
        Log = 2
    End Enum
    Enum _ScaleType
        Determined = 0
    End Enum
    Enum _MissingRowsSettings
        Delete_Rows_All_Variables = 0
        Delete_Rows_Only_In_Selected_Variables = 1
    End Enum
    Enum _LineArrows
        None = 0
    End Enum
    Enum _ArrowPos
        BeginArrow = 0
        EndArrow = 1
    End Enum
    Enum CurveFit
        noFit = 0
    End Enum
    Enum _SymbolDisplayType
        SymbolType = 0
    End Enum
    Enum _LedgendFrameType
        DoNotShow = 0
    End Enum
    Enum _GradientStyle
        None = 0
    End Enum
    Enum _GLabColorSource
        FirstFillGroup = 0
    End Enum
    Enum _FillPattern
        TwoColorGradient = 0
    End Enum
    Enum _AreaFill
        Solid = 0
    End Enum
    Enum PGM
        QCXBAR = 0
    End Enum

End Module
End Namespace
