' Builds, stores and restores the legend's symbol catalog and its set of line styles.
' SymbolCatalog keeps an index range (Start and Count) and a Symbols2 array of Count+1 entries.
' AssignShapes fills 102 default entries. LoadSettings reads a stored count plus one entry per
' index, or builds the defaults and writes them back when no count is found. The two Save methods
' write the count and then each entry under the same per-index keys. Serialize and Deserialize
' carry the same catalog as one separator-joined string, and Alignment follows the same
' load-or-default pattern for line styles and adds a deep copy.
Imports ZENDEZO.Enums

Namespace Reporting
Partial Module LegendStructures

    Partial Structure SymbolCatalog

        'Description:
        '  Set the default symbols.
        'Modifications:
        '  [1/20/04] Created
        Friend Sub AssignShapes()
            Dim th As Integer

            ' Start stays 0 and Count is the last index, so ReDim Symbols2(101) gives 102 entries,
            ' 0 through 101, and the loop visits each one. Every entry's last argument comes from
            ' DefaultMargin.Colors at the same index, so that palette must reach index 101.
            Me.Start = 0
            Me.Count = 101
            ReDim Me.Symbols2(Me.Count)

            For th = 0 To Me.Count
                ' The shape is chosen by index. 0 to 20 and 101 are circles, 21 to 40 are upward
                ' triangles, 41 to 60 are squares and 61 to 80 are downward triangles. For
                ' example, index 45 falls in the 41-60 case and becomes a square with Color.Black
                ' as its second argument. Among the circles, 0 to 8 and 17 to 20 get individual
                ' ARGB colours (0 and 1 share one), while 9 to 16 and 101 get black.
                Select Case th
                Case 0
                    Call Me.Symbols2(th).InitializeShape(_SymbolShapes.Circle, Color.FromArgb(-7602176), GlobalSettings.DefaultMargin.Colors(th))
                Case 1
                    Call Me.Symbols2(th).InitializeShape(_SymbolShapes.Circle, Color.FromArgb(-7602176), GlobalSettings.DefaultMargin.Colors(th))
                Case 2
                    Call Me.Symbols2(th).InitializeShape(_SymbolShapes.Circle, Color.FromArgb(-15925108), GlobalSettings.DefaultMargin.Colors(th))
                Case 3
                    Call Me.Symbols2(th).InitializeShape(_SymbolShapes.Circle, Color.FromArgb(-15692800), GlobalSettings.DefaultMargin.Colors(th))
                Case 4
                    Call Me.Symbols2(th).InitializeShape(_SymbolShapes.Circle, Color.FromArgb(-11140980), GlobalSettings.DefaultMargin.Colors(th))
                Case 5
                    Call Me.Symbols2(th).InitializeShape(_SymbolShapes.Circle, Color.FromArgb(-7583744), GlobalSettings.DefaultMargin.Colors(th))
                Case 6
                    Call Me.Symbols2(th).InitializeShape(_SymbolShapes.Circle, Color.FromArgb(-4935168), GlobalSettings.DefaultMargin.Colors(th))
                Case 7
                    Call Me.Symbols2(th).InitializeShape(_SymbolShapes.Circle, Color.FromArgb(-16743284), GlobalSettings.DefaultMargin.Colors(th))
                Case 8
                    Call Me.Symbols2(th).InitializeShape(_SymbolShapes.Circle, Color.FromArgb(-7602057), GlobalSettings.DefaultMargin.Colors(th))
                Case 9
                    Call Me.Symbols2(th).InitializeShape(_SymbolShapes.Circle, Color.Black, GlobalSettings.DefaultMargin.Colors(th))
                Case 10
                    Call Me.Symbols2(th).InitializeShape(_SymbolShapes.Circle, Color.Black, GlobalSettings.DefaultMargin.Colors(th))
                Case 11
                    Call Me.Symbols2(th).InitializeShape(_SymbolShapes.Circle, Color.Black, GlobalSettings.DefaultMargin.Colors(th))
                Case 12
                    Call Me.Symbols2(th).InitializeShape(_SymbolShapes.Circle, Color.Black, GlobalSettings.DefaultMargin.Colors(th))
                Case 13
                    Call Me.Symbols2(th).InitializeShape(_SymbolShapes.Circle, Color.Black, GlobalSettings.DefaultMargin.Colors(th))
                Case 14
                    Call Me.Symbols2(th).InitializeShape(_SymbolShapes.Circle, Color.Black, GlobalSettings.DefaultMargin.Colors(th))
                Case 15
                    Call Me.Symbols2(th).InitializeShape(_SymbolShapes.Circle, Color.Black, GlobalSettings.DefaultMargin.Colors(th))
                Case 16
                    Call Me.Symbols2(th).InitializeShape(_SymbolShapes.Circle, Color.Black, GlobalSettings.DefaultMargin.Colors(th))
                Case 17
                    Call Me.Symbols2(th).InitializeShape(_SymbolShapes.Circle, Color.FromArgb(-131072), GlobalSettings.DefaultMargin.Colors(th))
                Case 18
                    Call Me.Symbols2(th).InitializeShape(_SymbolShapes.Circle, Color.FromArgb(-15204098), GlobalSettings.DefaultMargin.Colors(th))
                Case 19
                    Call Me.Symbols2(th).InitializeShape(_SymbolShapes.Circle, Color.FromArgb(-14746112), GlobalSettings.DefaultMargin.Colors(th))
                Case 20
                    Call Me.Symbols2(th).InitializeShape(_SymbolShapes.Circle, Color.FromArgb(-6618882), GlobalSettings.DefaultMargin.Colors(th))
                Case 101
                    Call Me.Symbols2(th).InitializeShape(_SymbolShapes.Circle, Color.Black, GlobalSettings.DefaultMargin.Colors(th))
                Case 21, 22, 23, 24, 25, 26, 27, 28, 29, 30, 31, 32, 33, 34, 35, 36, 37, 38, 39, 40
                    Call Me.Symbols2(th).InitializeShape(_SymbolShapes.TriangleUp, Color.Black, GlobalSettings.DefaultMargin.Colors(th))
                Case 41, 42, 43, 44, 45, 46, 47, 48, 49, 50, 51, 52, 53, 54, 55, 56, 57, 58, 59, 60
                    Call Me.Symbols2(th).InitializeShape(_SymbolShapes.Square, Color.Black, GlobalSettings.DefaultMargin.Colors(th))
                Case 61, 62, 63, 64, 65, 66, 67, 68, 69, 70, 71, 72, 73, 74, 75, 76, 77, 78, 79, 80
                    Call Me.Symbols2(th).InitializeShape(_SymbolShapes.TriangleDown, Color.Black, GlobalSettings.DefaultMargin.Colors(th))
                ' Only 81 to 100 reach this branch, since every other index from 0 to 101 has its
                ' own case.
                Case Else
                    Call Me.Symbols2(th).InitializeShape(_SymbolShapes.Square, Color.Black, GlobalSettings.DefaultMargin.Colors(th))
                End Select
            Next th


        End Sub

        'Description:
        '  Load the structure with database values.
        'Modifications:
        '  [1/20/04] Created
        Friend Sub LoadSettings()

            Dim tv As String
            Dim tf As String
            Dim th As Integer
            ' The same table string is passed to ReadValue and then compared with its result
            ' below. A match means no stored count, and control goes to the defaults.
            tf = StringTable.ReadString(5922)
            tv = ImageFactory.ReadValue( _
                                ImageFactory.GridArea.Default2, _
                                StringTable.ReadString(566841), _
                                StringTable.ReadString(193410), _
                                tf, _
                                500)
            Me.Count = CInt(tv)

            ' On a match, the defaults are built and at once written by SaveDefaultSymbolSettings.
            ' That method writes to the same section string this method reads, so a later load can
            ' find them.
            Select Case tv
            Case StringTable.ReadString(5922)
                Call Me.AssignShapes() 'set defaults
                Call Me.SaveDefaultSymbolSettings() 'save defaults
                Exit Sub
            End Select

            Me.Start = 0
            Me.Count = CInt(tv)
            ReDim Me.Symbols2(Me.Count)

            For th = 0 To Me.Count
                ' Each entry's key is a table prefix followed by the unpadded index, so index 7
                ' gives the prefix plus "7". Both Save methods use the same keys, and AddSymbol
                ' receives Symbols2(th) for that index.
                tf = StringTable.ReadString(66319) & Trim(CStr(th))
                tv = StringTable.ReadString(566841)
                Call NumberParser2.AddSymbol(tv, tf, Me.Symbols2(th))
            Next th

        End Sub

        'Description:
        '  Return the information in the structure in a concatenated string.
        Friend Function Serialize() As String

            Dim ts As String
            Dim tsep As String
            Dim th As Integer

            ' Fields are joined with LocalizedTextSeven, the separator Deserialize splits on, in
            ' the order Start, Count, then Count+1 symbol strings. With Start 0 and Count 1, the
            ' result has four fields: 0, 1, symbol 0 and symbol 1.
            tsep = GlobalSettings.LocalizedTextSeven

            ts = CStr(Me.Start) 'symbol min
            ts = ts & tsep & CStr(Me.Count) 'symbol max
            For th = 0 To Me.Count
                ts = ts & tsep & Me.Symbols2(th).Serialize() 'symbol information
            Next th

            Serialize = ts

        End Function

        'Description:
        '  Set the values of th structure using a concatenated string.
        Friend Sub Deserialize(ByVal t As String)

            Dim ta() As String
            Dim tc As Integer
            Dim ti As Integer
            Dim tj As Integer

            ' ta starts with one element preset to a table string before SplitByString fills it.
            ' tc is the piece count that SplitByString returns.
            ReDim ta(0)
            ta(0) = StringTable.ReadString(2962)
            tc = SeriesModule.SplitByString(t, GlobalSettings.LocalizedTextSeven, ta)

            ' Three or fewer pieces are rejected before any field is read, so a short or empty
            ' string leaves the catalog as Load sets it.
            If tc <= 3 Then
                Call Me.Load() 'set defaults
                Exit Sub
            End If

            ' ti is advanced before each read, so ta(0) is never read as a field. Start comes from
            ' ta(1), Count from ta(2), and symbol tj from ta(tj+3).
            ti = 0

            ti = ti + 1
            Me.Start = CInt(NumberParser2.ParseNumericText(ta(ti))) 'symbol min
            ti = ti + 1
            Me.Count = CInt(NumberParser2.ParseNumericText(ta(ti))) 'symbol max

            ' The array is sized from the parsed Count, so Count+1 symbol fields are read after
            ' Start and Count.
            ReDim Me.Symbols2(Me.Count)

            For tj = 0 To Me.Count
                ti = ti + 1
                Call Me.Symbols2(tj).ParseSymbol(ta(ti)) 'symbol information
            Next tj

        End Sub

        'Description:
        '  Save the structure to the database.
        'Modifications:
        '  [1/20/04] Created
        Friend Sub SaveSymbolSettings()

            Dim tc As System.Windows.Forms.Cursor
            Dim ts As String
            Dim tf As String
            Dim th As Integer

            ' The current cursor is kept and a wait cursor is shown while the count and each entry
            ' are written, then the kept cursor is put back at the end.
            tc = System.Windows.Forms.Cursor.Current
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            ts = CStr(Me.Count)
            ' The section string used here differs from the one LoadSettings reads and
            ' SaveDefaultSymbolSettings writes. The count key and the per-index keys match those
            ' used when loading.
            Call ImageFactory.WriteValue( _
                                    ImageFactory.GridArea.Default2, _
                                    StringTable.ReadString(566812), _
                                    StringTable.ReadString(193410), _
                                    ts, _
                                    True)

            For th = 0 To Me.Count
                tf = StringTable.ReadString(66319) & Trim(CStr(th))
                ts = StringTable.ReadString(566812)
                Call NumberParser2.SaveSymbol(ts, tf, Me.Symbols2(th))
            Next th

            System.Windows.Forms.Cursor.Current = tc

        End Sub

        'Description:
        '  Save the defaults to the database.
        'Modifications:
        '  [1/20/04] Created
        Friend Sub SaveDefaultSymbolSettings()

            Dim tc As System.Windows.Forms.Cursor
            Dim ts As String
            Dim tf As String
            Dim th As Integer

            tc = System.Windows.Forms.Cursor.Current
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            ts = CStr(Me.Count)
            ' This matches SaveSymbolSettings except for the section string, which is the one
            ' LoadSettings reads. Called after AssignShapes, it stores the 102 defaults where
            ' LoadSettings looks for them.
            Call ImageFactory.WriteValue( _
                                    ImageFactory.GridArea.Default2, _
                                    StringTable.ReadString(566841), _
                                    StringTable.ReadString(193410), _
                                    ts, _
                                    True)

            For th = 0 To Me.Count
                tf = StringTable.ReadString(66319) & Trim(CStr(th))
                ts = StringTable.ReadString(566841)
                Call NumberParser2.SaveSymbol(ts, tf, Me.Symbols2(th))
            Next th

            System.Windows.Forms.Cursor.Current = tc

        End Sub

    End Structure

    Partial Structure Alignment
        Implements System.ICloneable

        ''' <summary>
        ''' Returns a deep copy. Mode and Count10 are copied, a new Children array of Count10+1
        ''' entries is allocated, and each line is cloned into it. Copying a structure copies only
        ''' the array reference, so the ReDim and the per-child Clone are what keep the copy's lines
        ''' apart from this instance's.
        ''' </summary>
        Friend Function Clone() As Object

            Dim tret As Alignment
            Dim ti As Integer

            tret.Mode = Me.Mode
            tret.Count10 = Me.Count10
            ReDim tret.Children(tret.Count10)
            For ti = 0 To tret.Count10
                tret.Children(ti) = CType(Me.Children(ti).Clone(), LineStructure)
            Next ti

            Return tret

        End Function

        ''' <summary>
        ''' The ICloneable entry point forwards to Clone, so both routes give the same deep copy.
        ''' </summary>
        Private Function System_ICloneable_Clone() As Object Implements System.ICloneable.Clone
            Return Me.Clone()
        End Function

        'Description:
        '  Set a few defaults.
        Friend Sub ResetLinesFilled()

            Dim ti As Integer
            Dim tf As FillStructure

            ' Builds 102 lines, indices 0 to 101. Each goes through SetStyle with the same four
            ' numbers and a fill reset to the palette colour at its index. tf is one variable
            ' reused across the loop, reset on each pass before it is passed along.
            Me.Mode = 0
            Me.Count10 = 101
            ReDim Me.Children(Me.Count10)

            For ti = 0 To Me.Count10
                Call tf.Reset(GlobalSettings.DefaultMargin.Colors(ti))
                Call Me.Children(ti).SetStyle(0, 0, 1, 1, tf)
            Next ti

        End Sub

        'Description:
        '  Set the default lines.
        'Modifications:
        '  [1/20/04] Created
        Friend Sub ResetLines()

            Dim ti As Integer
            Dim tf As FillStructure

            ' The sizing and arguments are the same as in ResetLinesFilled, but each line goes
            ' through ApplyStyle rather than SetStyle.
            Me.Mode = 0
            Me.Count10 = 101
            ReDim Me.Children(Me.Count10)

            For ti = 0 To Me.Count10
                Call tf.Reset(GlobalSettings.DefaultMargin.Colors(ti))
                Call Me.Children(ti).ApplyStyle(0, 0, 1, 1, tf)
            Next ti

        End Sub

        'Description:
        '  Load the structure with database values.
        'Modifications:
        '  [1/20/04] Created
        Friend Sub LoadSettings()

            Dim tv As String
            Dim tf As String
            Dim ti As Integer

            ' Follows the same load-or-default pattern as SymbolCatalog.LoadSettings, with its own
            ' section string and key prefix.
            tf = StringTable.ReadString(5922)
            tv = ImageFactory.ReadValue( _
                    ImageFactory.GridArea.Default2, _
                    StringTable.ReadString(566874), _
                    StringTable.ReadString(193410), _
                    tf, _
                    500)
            Me.Count10 = CInt(tv)

            ' When the default value comes back, the set is rebuilt with ResetLinesFilled (not
            ' ResetLines) and written back with SaveStyled before returning.
            Select Case tv
            Case StringTable.ReadString(5922)
                Call Me.ResetLinesFilled() 'set defaults
                Call Me.SaveStyled() 'save defaults
                Exit Sub
            End Select

            Me.Mode = 0
            Me.Count10 = CInt(tv)
            ReDim Me.Children(Me.Count10)

            ' Entries 0 through Count10 are read by table prefix plus index, and AddLine receives
            ' Children(ti) for each one.
            For ti = 0 To Me.Count10
                tf = StringTable.ReadString(10077) & Trim(CStr(ti))
                tv = StringTable.ReadString(566874)
                Call NumberParser2.AddLine(tv, tf, Me.Children(ti))
            Next ti

        End Sub

    End Structure

End Module
End Namespace
