Namespace Reporting
Partial Module Reporting2

    Partial Structure AxisInfo
        ''' <summary>
        ''' The names the report writers give the text slots: Text1 holds the X axis label or variable
        ''' name (or a title), Text2 the Y one (or a subtitle), Text3 the group label (or a caption),
        ''' Text4 the subject or weight label.
        ''' </summary>
        Property XLabel As String
            Get
                Return Text1
            End Get
            Set(value As String)
                Text1 = value
            End Set
        End Property
        Property XName As String
            Get
                Return Text1
            End Get
            Set(value As String)
                Text1 = value
            End Set
        End Property
        Property XVarName As String
            Get
                Return Text1
            End Get
            Set(value As String)
                Text1 = value
            End Set
        End Property
        Property VariableName As String
            Get
                Return Text1
            End Get
            Set(value As String)
                Text1 = value
            End Set
        End Property
        Property AxisLabel As String
            Get
                Return Text1
            End Get
            Set(value As String)
                Text1 = value
            End Set
        End Property
        Property Title As String
            Get
                Return Text1
            End Get
            Set(value As String)
                Text1 = value
            End Set
        End Property
        Property YLabel As String
            Get
                Return Text2
            End Get
            Set(value As String)
                Text2 = value
            End Set
        End Property
        Property YName As String
            Get
                Return Text2
            End Get
            Set(value As String)
                Text2 = value
            End Set
        End Property
        Property YVarName As String
            Get
                Return Text2
            End Get
            Set(value As String)
                Text2 = value
            End Set
        End Property
        Property SubTitle As String
            Get
                Return Text2
            End Get
            Set(value As String)
                Text2 = value
            End Set
        End Property
        Property GroupLabel As String
            Get
                Return Text3
            End Get
            Set(value As String)
                Text3 = value
            End Set
        End Property
        Property GroupVariableName As String
            Get
                Return Text3
            End Get
            Set(value As String)
                Text3 = value
            End Set
        End Property
        Property Caption As String
            Get
                Return Text3
            End Get
            Set(value As String)
                Text3 = value
            End Set
        End Property
        Property SubLabel As String
            Get
                Return Text4
            End Get
            Set(value As String)
                Text4 = value
            End Set
        End Property
        Property WeightVariableName As String
            Get
                Return Text4
            End Get
            Set(value As String)
                Text4 = value
            End Set
        End Property
    End Structure

    ''' <summary>
    ''' The screen settings the program keeps for the current user (GlobalSettings.CurrentUserInfo):
    ''' Startup fills the DPI, the scale against the 120-DPI base, and IsScaled when the screen
    ''' differs from that base; the forms rescale their shapes and controls when IsScaled is set.
    ''' </summary>
    Structure UserInfo
        Dim BaseDpiX As Single
        Dim BaseDpiY As Single
        Dim DpiX As Single
        Dim DpiY As Single
        Dim ScaleX As Double
        Dim ScaleY As Double
        Dim IsScaled As Boolean
        Dim ScreenTwipsPerInchX As Single
        Dim ScreenTwipsPerInchY As Single
        ''' <summary>
        ''' The screen's pixels per inch under the name ComputeDivideRatios reads it by: the report
        ''' window's fit modes scale each paper size, in inches, by it.
        ''' </summary>
        ReadOnly Property PageWidth As Single
            Get
                Return DpiX
            End Get
        End Property
        ReadOnly Property IsHighDpi As Boolean
            Get
                Return IsScaled
            End Get
        End Property
    End Structure

    Partial Structure GuideState
        ''' <summary>
        ''' The panel's names for the guided tour: its steps are the parsed Groups, the current
        ''' step is CurrentIndex, and the colour saved before a control is lit is SavedBackColor.
        ''' </summary>
        Property Steps As SeriesGroup()
            Get
                Return Groups
            End Get
            Set(value As SeriesGroup())
                Groups = value
            End Set
        End Property
        Property CurrentStep As Integer
            Get
                Return CurrentIndex
            End Get
            Set(value As Integer)
                CurrentIndex = value
            End Set
        End Property
        Property StepNumber As Integer
            Get
                Return CurrentIndex
            End Get
            Set(value As Integer)
                CurrentIndex = value
            End Set
        End Property
        Property PreviousBackColor As System.Drawing.Color
            Get
                Return SavedBackColor
            End Get
            Set(value As System.Drawing.Color)
                SavedBackColor = value
            End Set
        End Property
    End Structure

    Partial Structure PlotSpec
        ''' <summary>
        ''' The colour panel's names: its user colours are Colors, and the entry being edited is
        ''' CurrentColor.
        ''' </summary>
        Property UserColors As ColorType()
            Get
                Return Colors
            End Get
            Set(value As ColorType())
                Colors = value
            End Set
        End Property
        Property CurrentIndex As Integer
            Get
                Return CurrentColor
            End Get
            Set(value As Integer)
                CurrentColor = value
            End Set
        End Property
    End Structure

    ''' <summary>
    ''' The symbol colour table (GlobalSettings.DefaultSymbolStyle) that ColorPalettes builds: slots
    ''' 0 to MaxColor, each with its category, group and shade, and the lists of slots that fall in
    ''' each category, group and shade.
    ''' </summary>
    Structure SymbolColorTable
        Dim MaxColor As Integer
        Dim LastColor As Integer
        Dim ColorInfo() As SymbolColorSlot
        Dim GroupCount As Integer
        Dim ShadeCount As Integer
        Dim GroupShades(,) As Integer
        Dim GroupSizes() As Integer
        Dim StandardCount As Integer
        Dim StandardColors() As Integer
        Dim UserCount As Integer
        Dim UserColors() As Integer
        Dim PastelCount As Integer
        Dim PastelColors() As Integer
        Dim LightCount As Integer
        Dim LightColors() As Integer
        Dim PrimaryCount As Integer
        Dim PrimaryIndexes() As Integer
        Dim SecondaryCount As Integer
        Dim SecondaryIndexes() As Integer
    End Structure

    ''' <summary>One slot of the symbol colour table.</summary>
    Structure SymbolColorSlot
        Dim Category As Integer
        Dim Group As Integer
        Dim Shade As Integer
    End Structure

    Partial Structure ColorType
        ''' <summary>The colour panel's short name for Components.</summary>
        Property C As Color3Type()
            Get
                Return Components
            End Get
            Set(value As Color3Type())
                Components = value
            End Set
        End Property
    End Structure

    Partial Structure CaptionHolder
        ''' <summary>
        ''' The panel's names for what ReadLabelCaption fills: the caption Text (Title, DecString)
        ''' and the bold flag, -1 for bold (NbrDecs).
        ''' </summary>
        Property Title As String
            Get
                Return Text
            End Get
            Set(value As String)
                Text = value
            End Set
        End Property
        ReadOnly Property DecString As String
            Get
                Return Text
            End Get
        End Property
        ReadOnly Property NbrDecs As Integer
            Get
                Return Bold
            End Get
        End Property
    End Structure

End Module
End Namespace
