' Builds filter statement text for reports and reshapes such text. BuildStatement joins a filter's
' completed conditions into its Statement string. StripDelimiters, NormalizeBrackets and
' SplitTopLevelItems work on that kind of text, using a counter over table string 388185 to tell
' characters inside a grouped region from those at the top level. ReplaceKeywords maps several
' table strings onto two replacement strings. Every literal comes from StringTable.ReadString, so
' each comparison uses whatever the table holds for that id.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports Microsoft.VisualBasic.PowerPacks


Namespace Reporting
Partial Module FilterEvaluator

	''' <summary>
	''' The filter is passed ByRef, so the Statement assigned here is written back into the caller's
	''' filter.
	''' </summary>
	Public Sub BuildStatement(ByRef filter As AppEnums.FilterType)
		' This routine uses filter.NumConditions to determine the array sizes.
		' These arrays must be dimensioned outside in the main program.
		Dim ConnectOR As String
		Dim NumComplete As Integer
		Dim I As Integer

        ' Any other combine type leaves ConnectOR as Nothing, which VB joins as empty text.
        If filter.ConditionCombineType = AppEnums.CombineType.[And] Then
            ConnectOR = StringTable.ReadString(1382009)
        ElseIf filter.ConditionCombineType = AppEnums.CombineType.[Or] Then
            ConnectOR = StringTable.ReadString(1415567)
        End If

        ' The statement is rebuilt from scratch on every call, so calling this again after
        ' conditions change gives no duplicated terms.
        filter.Statement = ""

        ' Conditions are read as 1-based up to NumConditions, and incomplete ones are skipped. If
        ' none are complete the statement stays empty, and if one is complete it stays unwrapped.
        For I = 1 To filter.NumConditions
            If filter.Conditions(I).ConditionComplete Then
                NumComplete = NumComplete + 1
                If NumComplete = 1 Then
                    filter.Statement = filter.Conditions(I).ConditionString
                Else
                    ' The first term is wrapped only once the second arrives. For complete
                    ' conditions A, B and C, with W(x) being 37525 + x + 37224, the result is W(A)
                    ' + ConnectOR + W(B) + ConnectOR + W(C).
                    If NumComplete = 2 Then filter.Statement = StringTable.ReadString(37525) + filter.Statement + StringTable.ReadString(37224)
                    filter.Statement = filter.Statement + ConnectOR + StringTable.ReadString(37525) + filter.Conditions(I).ConditionString + StringTable.ReadString(37224)
                End If
            End If
        Next I

    End Sub

    ''' <summary>
    ''' Removes one leading and one trailing delimiter, but puts them back if removing them breaks
    ''' balance as judged by InputParser.IsBalancedExpression.
    ''' </summary>
    Public Function StripDelimiters(ByVal AString As String) As String
        Dim StringLen As Integer
        Dim FirstChar As String
        Dim LastChar As String
        Dim NoFirstChar As String
        Dim ListHasParentheses As Boolean
        Dim AlphaList As String

        AlphaList = AString
        StringLen = AlphaList.Length
        ' Strings of two characters or fewer are returned unchanged.
        If StringLen > 2 Then
            ' Balance is recorded before stripping, so the undo step below only runs for text that
            ' started out balanced.
            ListHasParentheses = InputParser.IsBalancedExpression(AlphaList, True)
            FirstChar = VB.Left(AlphaList, 1)
            If FirstChar = StringTable.ReadString(37525) Or FirstChar = StringTable.ReadString(424615) Or FirstChar = StringTable.ReadString(424612) Then
                NoFirstChar = FirstChar
                AlphaList = VB.Right(AlphaList, StringLen - 1)
            End If
            FirstChar = VB.Right(AlphaList, 1)
            StringLen = AlphaList.Length
            If FirstChar = StringTable.ReadString(37224) Or FirstChar = StringTable.ReadString(388013) Or FirstChar = StringTable.ReadString(279562) Then
                LastChar = FirstChar
                AlphaList = VB.Left(AlphaList, StringLen - 1)
            End If
            ' Only the characters actually removed come back. A side that was not stripped holds
            ' Nothing and adds no text.
            If ListHasParentheses Then
                ListHasParentheses = InputParser.IsBalancedExpression(AlphaList, False)
                If Not ListHasParentheses Then
                    AlphaList = NoFirstChar + AlphaList
                    AlphaList = AlphaList + LastChar
                End If
            End If
        End If
        StripDelimiters = AlphaList
    End Function
    ''' <summary>
    ''' Rewrites delimiter characters at the top level into table strings 261249 and 388016 and
    ''' drops table string 50523 there. Inside a region opened by table string 388185, these
    ''' characters are kept.
    ''' </summary>
    Public Function NormalizeBrackets(ByVal AString As String) As String
        Dim I As Integer
        Dim Achar As String
        Dim ConvertedString As String
        Dim StringLen As Integer
        Dim MiddleNumber As Integer
        Dim InsideParentheses As Boolean
        Dim ParCounter As Integer
        Dim EndNow As Boolean
        InsideParentheses = False ' Sets Inside Parentheses to False
        ConvertedString = ""
        StringLen = AString.Length
        For I = 1 To StringLen
            Achar = VB.Mid(AString, I, 1)
            ' The same marker both opens and closes a region. Markers raise the count until
            ' another character appears inside, and after that each one lowers it. For the
            ' sequence M M x M M, the count goes 1, 2, 1, then 0, which ends the region.
            If Achar = StringTable.ReadString(388185) Then
                If InsideParentheses Then
                    If Not EndNow Then
                        ParCounter = ParCounter + 1
                    Else
                        ParCounter = ParCounter - 1
                    End If
                    If ParCounter = 0 Then
                        InsideParentheses = False
                    End If
                Else
                    InsideParentheses = True ' Sets Inside Parentheses to True
                    ParCounter = 1
                End If
                ConvertedString = ConvertedString & StringTable.ReadString(388185)
            ElseIf Achar = StringTable.ReadString(50523) Then
                ' MiddleNumber is not assigned in this routine, so whether this character is kept
                ' depends on the region state.
                If InsideParentheses Or MiddleNumber > 0 Then
                    ConvertedString = ConvertedString & Achar
                End If
            ElseIf Achar = StringTable.ReadString(37525) Or Achar = StringTable.ReadString(424615) Or Achar = StringTable.ReadString(424612) Then
                ' A character from the opening trio (37525, 424615, 424612) is kept inside a
                ' region and replaced by 261249 outside it.
                If InsideParentheses Then
                    ConvertedString = ConvertedString + Achar
                Else
                    ConvertedString = ConvertedString + StringTable.ReadString(261249)
                End If
            ElseIf Achar = StringTable.ReadString(37224) Or Achar = StringTable.ReadString(388013) Or Achar = StringTable.ReadString(279562) Then
                If InsideParentheses Then
                    ' A character from the closing trio is treated the same way, but its top-level
                    ' replacement is 388016.
                    ConvertedString = ConvertedString + Achar
                Else
                    ConvertedString = ConvertedString + StringTable.ReadString(388016)
                End If
            Else
                If InsideParentheses Then
                    ' EndNow is never cleared within a call, so once any other character appears
                    ' inside a region, every later marker counts down.
                    EndNow = True
                    ConvertedString = ConvertedString + Achar
                Else
                    ConvertedString = ConvertedString + Achar
                End If
            End If
        Next I
        NormalizeBrackets = ConvertedString
    End Function
    ''' <summary>
    ''' Uses the same region counting as NormalizeBrackets, so separators nested in a region do not
    ''' split the text.
    ''' </summary>
    Public Function SplitTopLevelItems(ByVal AString As String, ByRef ListKeys As String()) As Integer
        Dim I As Integer
        Dim Achar As String
        Dim ConvertedString As String
        Dim StringLen As Integer
        Dim InsideParentheses As Boolean
        Dim ParCounter As Integer
        Dim EndNow As Boolean
        InsideParentheses = False ' Sets Inside Parentheses to False
        ConvertedString = ""
        StringLen = AString.Length
        For I = 1 To StringLen
            Achar = VB.Mid(AString, I, 1)
            If Achar = StringTable.ReadString(388185) Then
                If InsideParentheses Then
                    If Not EndNow Then
                        ParCounter = ParCounter + 1
                    Else
                        ParCounter = ParCounter - 1
                    End If
                    If ParCounter = 0 Then
                        InsideParentheses = False
                    End If
                Else
                    InsideParentheses = True ' Sets Inside Parentheses to True
                    ParCounter = 1
                End If
                ConvertedString = ConvertedString & StringTable.ReadString(388185)
            ElseIf Achar = Values.SecondaryText Then
                If InsideParentheses Then
                    ConvertedString = ConvertedString & Achar
                Else
                    ' A top-level Values.SecondaryText becomes table string 478572, which is the
                    ' one character the split below uses.
                    ConvertedString = ConvertedString & StringTable.ReadString(478572)
                End If
            Else
                If InsideParentheses Then
                    EndNow = True
                    ConvertedString = ConvertedString + Achar
                Else
                    ConvertedString = ConvertedString + Achar
                End If
            End If

        Next I
        ' ListKeys is filled by SeriesModule.SplitByAnyChar, and the Integer it returns becomes
        ' this function's result.
        SplitTopLevelItems = SeriesModule.SplitByAnyChar(ConvertedString, StringTable.ReadString(478572), ListKeys)

    End Function
    Public Function ReplaceKeywords(ByVal instring As String) As String

        Dim oldstring As String
        oldstring = StringTable.ReadString(1415576)
        ' Replace with start 1 and count -1 changes every occurrence, using the default binary,
        ' case-sensitive compare. Each step works on the previous step's output, so call order
        ' matters when patterns overlap.
        instring = Replace(instring, oldstring, StringTable.ReadString(1415534), 1, -1)
        oldstring = StringTable.ReadString(1415585)
        instring = Replace(instring, oldstring, StringTable.ReadString(1415534), 1, -1)
        oldstring = StringTable.ReadString(1415594)
        instring = Replace(instring, oldstring, StringTable.ReadString(1415534), 1, -1)
        oldstring = StringTable.ReadString(1415603)
        instring = Replace(instring, oldstring, StringTable.ReadString(1415534), 1, -1)

        Dim newstring As String
        newstring = StringTable.ReadString(1415612)
        ' The next eight table strings all collapse to 493436, after the four mapped to 1415534
        ' have been handled.
        instring = Replace(instring, newstring, StringTable.ReadString(493436), 1, -1)

        newstring = StringTable.ReadString(1415623)
        instring = Replace(instring, newstring, StringTable.ReadString(493436), 1, -1)

        newstring = StringTable.ReadString(1415634)
        instring = Replace(instring, newstring, StringTable.ReadString(493436), 1, -1)

        newstring = StringTable.ReadString(1415645)
        instring = Replace(instring, newstring, StringTable.ReadString(493436), 1, -1)

        newstring = StringTable.ReadString(1415656)
        instring = Replace(instring, newstring, StringTable.ReadString(493436), 1, -1)

        newstring = StringTable.ReadString(1415667)
        instring = Replace(instring, newstring, StringTable.ReadString(493436), 1, -1)

        newstring = StringTable.ReadString(1415678)
        instring = Replace(instring, newstring, StringTable.ReadString(493436), 1, -1)

        newstring = StringTable.ReadString(1415689)
        instring = Replace(instring, newstring, StringTable.ReadString(493436), 1, -1)

        Return instring
    End Function

End Module
End Namespace
