' Holds three legend structures, each with a zero-based array sized by a stored highest index, so
' every loop runs from 0 to that index inclusive and the array holds one more element than the
' stored number. FillList and SymbolCatalog build 102 default entries from the shared palette.
' They read their entries from stored settings through ImageFactory and NumberParser2, and write
' the defaults back when no stored count is found. FillList and FillGroupsStructure turn
' themselves into a delimited string with Serialize and rebuild from it with Parse, which reads
' fields in the same order Serialize writes them.
Imports ZENDEZO.Enums

Namespace Reporting
Partial Module LegendStructures

	Public Structure FillList : Implements System.ICloneable

		Dim Version3 As Integer
		''' <summary>
		''' Highest valid index of Fills, not a count: 101 means 102 fills.
		''' </summary>
		Dim LastIndex As Integer
		Dim Fills() As FillStructure

		Friend Function Clone() As Object Implements System.ICloneable.Clone

			' Assigning Me copies the structure, but temp.Fills still points at the original
			' array, so the ReDim below gives the copy its own array before each fill's Clone
			' result is stored into it.
			Dim temp As FillList = Me

			ReDim temp.Fills(temp.LastIndex)
			For I = 0 To temp.LastIndex
				temp.Fills(I) = Fills(I).Clone
			Next

			Return temp

		End Function

		''' <summary>
		''' Restores 102 default fills, each seeded from the palette color at the same index; Load
		''' calls this when nothing has been stored yet.
		''' </summary>
		Friend Sub Reset()

			Version3 = 0
			LastIndex = 101
			ReDim Fills(LastIndex)
			For I = 0 To LastIndex
                Fills(I).Reset(GlobalSettings.DefaultMargin.Colors(I))
			Next

		End Sub

		Friend Sub Load()

			Dim Version As Integer

			Dim ErrorMessage As String
            ErrorMessage = ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(566787), StringTable.ReadString(193410), StringTable.ReadString(5922), 500)
			Version = CInt(ErrorMessage)
			' The read falls back to a default string, so a result equal to that default means no
			' count was saved; defaults are then rebuilt and saved at once so the next Load finds
			' stored values.
			Select Case ErrorMessage
				Case StringTable.ReadString(5922)
					Reset()
					Save()
				Case Else
					Version3 = 0
					' A stored value N yields N+1 fills, each read under a tag made of a fixed
					' prefix and its index, the same tags Save writes.
					LastIndex = Version
					ReDim Fills(LastIndex)

					Dim Tag As String
					For I = 0 To LastIndex
                        Tag = StringTable.ReadString(8818) & Trim(I)	' Our structure tag
                        NumberParser2.AddFill(StringTable.ReadString(566787), Tag, Fills(I))
                    Next

			End Select

		End Sub

		''' <summary>
		''' Writes Version3, LastIndex and then each fill's own string, joined by the separator
		''' Parse splits on; with LastIndex 101 that makes 104 fields.
		''' </summary>
		Friend Function Serialize() As String

			Dim Sep As String = GlobalSettings.LocalizedTextNineteen

			Dim S As String
			S = Version3.ToString
			S = S & Sep & LastIndex.ToString
			For I = 0 To LastIndex
				S = S & Sep & Fills(I).Serialize
			Next

			Return S

		End Function

		Friend Sub Parse(ByVal s As String)

            Dim Delimiter As String = GlobalSettings.LocalizedTextNineteen

			Dim Scope() As String
            ReDim Scope(0)
            Scope(0) = StringTable.ReadString(2962)

            Dim Found As Integer
            Found = SeriesModule.SplitByString(s, Delimiter, Scope)
            ' Three or fewer parts are treated as unusable, and the list is rebuilt from stored
            ' settings through Load instead.
            If Found <= 3 Then

                Load()

            Else

                Dim C As Integer
                C = 0

                ' Reading starts at Scope(1), and Scope(0) is never read. The number of fill parts
                ' consumed comes from the parsed LastIndex, so the string must hold at least
                ' LastIndex+1 parts after the two header fields.
                C = C + 1
                Version3 = CInt(NumberParser2.ParseNumericText(Scope(C)))
                C = C + 1
                LastIndex = CInt(NumberParser2.ParseNumericText(Scope(C)))
                ReDim Fills(LastIndex)
                For I = 0 To LastIndex
                    C = C + 1
                    Fills(I).Parse(Scope(C))
                Next

            End If

		End Sub

		''' <summary>
		''' Writes the count under the same keys Load reads, then each fill under the same index
		''' tags, so a later Load restores LastIndex+1 fills.
		''' </summary>
		Friend Sub Save()

			Dim Tag As String
            Tag = LastIndex.ToString
            ImageFactory.WriteValue(ImageFactory.GridArea.Default2, StringTable.ReadString(566787), StringTable.ReadString(193410), Tag, True)

			For I = 0 To LastIndex

                Tag = StringTable.ReadString(8818) & Trim(I)
				NumberParser2.SaveFill(StringTable.ReadString(566787), Tag, Fills(I))

			Next

		End Sub

    End Structure

    Partial Public Structure SymbolCatalog : Implements ICloneable

        Dim Start As Integer
        ''' <summary>
        ''' Highest valid index of Symbols2, used like LastIndex in FillList: 101 means 102 symbols.
        ''' </summary>
        Dim Count As Integer
        Dim Symbols2() As SymbolStructure

        Friend Function Clone() As Object Implements System.ICloneable.Clone

            ' The structure copy shares Symbols2 with the original until the ReDim gives it a
            ' fresh array for the cloned symbols.
            Dim temp As SymbolCatalog = Me

            ReDim temp.Symbols2(temp.Count)
            For I = 0 To temp.Count
                temp.Symbols2(I) = Symbols2(I).Clone
            Next

            Return temp

        End Function

        ''' <summary>
        ''' Builds 102 default symbols, each given a fill seeded from the palette color at its
        ''' index.
        ''' </summary>
        Friend Sub FillSymbols()

            Start = 0
            Count = 101
            ReDim Symbols2(Count)
            For I = 0 To Count
                Dim Temp As FillStructure
                Temp.Reset(GlobalSettings.DefaultMargin.Colors(I))
                ' Indexes 0 to 20 and 101 use -3 with a color chosen per index, 21 to 40 use -4,
                ' 41 to 60 use -5, 61 to 80 use -6, and 81 to 100 reach Case Else with -17. For
                ' example, I = 45 gives -5 with black, and I = 90 gives -17.
                Select Case I
                    Case 0 : Symbols2(I).SetDefaults(-3, Color.FromArgb(-7602176), Temp)
                    Case 1 : Symbols2(I).SetDefaults(-3, Color.FromArgb(-7602176), Temp)
                    Case 2 : Symbols2(I).SetDefaults(-3, Color.FromArgb(-15925108), Temp)
                    Case 3 : Symbols2(I).SetDefaults(-3, Color.FromArgb(-15692800), Temp)
                    Case 4 : Symbols2(I).SetDefaults(-3, Color.FromArgb(-11140980), Temp)
                    Case 5 : Symbols2(I).SetDefaults(-3, Color.FromArgb(-7583744), Temp)
                    Case 6 : Symbols2(I).SetDefaults(-3, Color.FromArgb(-4935168), Temp)
                    Case 7 : Symbols2(I).SetDefaults(-3, Color.FromArgb(-16743284), Temp)
                    Case 8 : Symbols2(I).SetDefaults(-3, Color.FromArgb(-7602057), Temp)
                    Case 9 : Symbols2(I).SetDefaults(-3, Color.Black, Temp)
                    Case 10 : Symbols2(I).SetDefaults(-3, Color.Black, Temp)
                    Case 11 : Symbols2(I).SetDefaults(-3, Color.Black, Temp)
                    Case 12 : Symbols2(I).SetDefaults(-3, Color.Black, Temp)
                    Case 13 : Symbols2(I).SetDefaults(-3, Color.Black, Temp)
                    Case 14 : Symbols2(I).SetDefaults(-3, Color.Black, Temp)
                    Case 15 : Symbols2(I).SetDefaults(-3, Color.Black, Temp)
                    Case 16 : Symbols2(I).SetDefaults(-3, Color.Black, Temp)
                    Case 17 : Symbols2(I).SetDefaults(-3, Color.FromArgb(-131072), Temp)
                    Case 18 : Symbols2(I).SetDefaults(-3, Color.FromArgb(-15204098), Temp)
                    Case 19 : Symbols2(I).SetDefaults(-3, Color.FromArgb(-14746112), Temp)
                    Case 20 : Symbols2(I).SetDefaults(-3, Color.FromArgb(-6618882), Temp)
                    Case 101 : Symbols2(I).SetDefaults(-3, Color.Black, Temp)
                    Case 21 To 40 : Symbols2(I).SetDefaults(-4, Color.Black, Temp)
                    Case 41 To 60 : Symbols2(I).SetDefaults(-5, Color.Black, Temp)
                    Case 61 To 80 : Symbols2(I).SetDefaults(-6, Color.Black, Temp)
                    Case Else : Symbols2(I).SetDefaults(-17, Color.Black, Temp)
                End Select
            Next

        End Sub

        Friend Sub Load()

            Dim Version As Integer

            Dim ErrorMessage As String
            ' Follows the FillList.Load scheme but reads under a different first key and tag
            ' prefix; when the default comes back, the defaults are built and written with
            ' SaveSymbolSettings.
            ErrorMessage = ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(566812), StringTable.ReadString(193410), StringTable.ReadString(5922), 500)
            Version = CInt(ErrorMessage)
            Select Case ErrorMessage
                Case StringTable.ReadString(5922)
                    FillSymbols()
                    SaveSymbolSettings()
                Case Else
                    Start = 0
                    ' A stored count N yields N+1 symbols, indexes 0 to N.
                    Count = Version
                    ReDim Symbols2(Count)

                    Dim Tag As String
                    For I = 0 To Count
                        Tag = StringTable.ReadString(66319) & Trim(I)	' Our structure tag
                        NumberParser2.AddSymbol(StringTable.ReadString(566812), Tag, Symbols2(I))
                    Next

            End Select

        End Sub

    End Structure

	Partial Public Structure FillGroupsStructure

        ''' <summary>
        ''' NumType Group sizes the array from GlobalSettings.DefaultEndIndex, and One gives
        ''' NumGroups 1, which means two slots; any other NumType keeps the current NumGroups.
        ''' Active is not set here.
        ''' </summary>
        Friend Sub Initialize(ByVal NumType As _ObjectNumType, ByVal FormatSource As _ObjectFormatSource, ByVal DefColor As Color, ByVal FillType As Integer)

            Version = 0
            FillDirection = 3
            GroupIndex = 0

            Me.FormatSource = FormatSource

            ' Initialize our groups structure
            Select Case NumType
                Case _ObjectNumType.Group : NumGroups = GlobalSettings.DefaultEndIndex
                Case _ObjectNumType.One : NumGroups = 1
            End Select

            ReDim Group(NumGroups)

            Dim Index As Integer
            For G As Integer = 0 To NumGroups
                ' Each loop index is mapped through CountCombinations, and the result picks both
                ' the slot written and the default fill used. Slot 0 takes DefColor, every other
                ' slot takes the palette color at its index, and the fill comes from Clone of the
                ' default fill at that index.
                Index = SpecialFunctions.CountCombinations(G, GlobalSettings.DefaultEndIndex)
                If Index = 0 Then
                    Group(Index).SetFillColor(DefColor, FillType)
                    Group(Index).Fill = CType(GlobalSettings.DefaultPadding.Fills(Index).Clone, FillStructure)
                Else
                    Group(Index).SetFillColor(GlobalSettings.DefaultMargin.Colors(Index), FillType)
                    Group(Index).Fill = CType(GlobalSettings.DefaultPadding.Fills(Index).Clone, FillStructure)
                End If
            Next

        End Sub

        Friend Sub Parse(ByVal s As String)

            Dim Delimiter As String = GlobalSettings.LocalizedTextFiftyFour

            Dim Scope() As String
            ReDim Scope(0)
            Scope(0) = StringTable.ReadString(2962)

            Dim Found As Integer
            Found = SeriesModule.SplitByString(s, Delimiter, Scope)
            ' With three or fewer parts, fixed defaults are used instead: inactive, direction 3, a
            ' Multiple format source, and two groups (0 and 1), each parsed from the same default
            ' format string.
            If Found <= 3 Then

                Version = 0
                Active = _YesNo.No
                FillDirection = 3
                NumGroups = 1
                FormatSource = _ObjectFormatSource.Multiple

                ReDim Group(NumGroups)

                For G As Integer = 0 To NumGroups
                    Group(G).ParseFillFormat(StringTable.ReadString(50523))
                Next

            Else

                Dim I As Integer
                I = 0

                ' Header fields are read from Scope(1) onward in the order Serialize writes them.
                ' NumGroups then decides how many group strings follow, so a NumGroups of 1
                ' expects two of them.
                I = I + 1
                Version = CInt(NumberParser2.ParseNumericText(Scope(I)))
                I = I + 1
                Active = CType(CInt(NumberParser2.ParseNumericText(Scope(I))), _YesNo)
                I = I + 1
                FillDirection = CInt(NumberParser2.ParseNumericText(Scope(I)))
                I = I + 1
                NumGroups = CInt(NumberParser2.ParseNumericText(Scope(I)))
                I = I + 1
                FormatSource = CType(CInt(NumberParser2.ParseNumericText(Scope(I))), _ObjectFormatSource)

                ReDim Group(NumGroups)

                For G As Integer = 0 To NumGroups
                    I = I + 1
                    Group(G).ParseFillFormat(Scope(I))
                Next

            End If

        End Sub

        ''' <summary>
        ''' Uses its own separator property, distinct from FillList's, and Parse splits on the same
        ''' one. The string holds five header fields, then NumGroups+1 group strings, so NumGroups 1
        ''' gives 7 fields.
        ''' </summary>
        Friend Function Serialize() As String

            Dim Sep As String = GlobalSettings.LocalizedTextFiftyFour

            Dim S As String
            S = Version.ToString
            S = S & Sep & CInt(Active).ToString
            S = S & Sep & FillDirection.ToString
            S = S & Sep & NumGroups.ToString
            S = S & Sep & CInt(FormatSource).ToString

            For G As Integer = 0 To NumGroups
                S = S & Sep & Group(G).Serialize
            Next

            Return S

        End Function

	End Structure

End Module
End Namespace
