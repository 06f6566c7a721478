' Checks and rewrites expression text before it is used, reporting the first problem found through
' a by-reference message string. BuildSuggestion scans the expression by mode for disallowed
' character pairs or endings, rewrites it in mode 2, and in modes 2 and 3 ends with a
' bracket-balance check. ExpandBlocks splices file contents in place of include markers and calls
' IncludesFile to reject files that lead back to themselves. SplitSegments lifts delimited
' segments into an array and leaves numbered placeholders in the text. EnsureInitialized runs a
' one-time index build.
Namespace Reporting
Partial Module InputParser
''' <summary>
''' Message is set only when a problem is found. Each check exits on its first match, so the order
''' of the checks decides which message is reported. Modes other than 1, 2 and 3 do nothing.
''' </summary>
Public Sub BuildSuggestion(ByRef mode As Integer, ByRef expression As String, ByRef message As String)
Select Case mode
Case 1
Dim digits As String
Dim letters As String
Dim specials As String
Dim allChars As String
Dim char1 As String
Dim char2 As String
Dim charPos As Integer
Dim digitPos As Integer
Dim specialPos As Integer
Dim letterPos As Integer
Dim otherDigitPos As Integer
digits = StringTable.ReadString(1421144)
letters = StringTable.ReadString(1421153)
specials = StringTable.ReadString(1421160)
allChars = digits & letters & specials
' Doubled characters from all three tables are tested first, in table order, so a doubled
' character wins over every pair check below.
For charPos = 1 To allChars.Length
char1 = Mid(allChars, charPos, 1)
If InStr(expression, char1 & char1) Then
message = StringTable.ReadString(1421165) & ListSamples.Quote(char1 & char1, False) & StringTable.ReadString(1421194)
Exit Sub
End If
Next
' A digit followed by a special gets a longer message quoting two rewritten forms of the pair. The
' reverse order gets the generic message.
For digitPos = 1 To digits.Length
char1 = Mid(digits, digitPos, 1)
For specialPos = 1 To specials.Length
char2 = Mid(specials, specialPos, 1)
If InStr(expression, char1 & char2) Then
message = StringTable.ReadString(1421245) & ListSamples.Quote(char1 & char2, False) & StringTable.ReadString(1421330) & ListSamples.Quote(StringTable.ReadString(1421353) & char1 & char2 & StringTable.ReadString(20641), False) & StringTable.ReadString(1421360) & ListSamples.Quote(StringTable.ReadString(1421353) & char1 & StringTable.ReadString(37525) & char2 & StringTable.ReadString(1421405), False) & StringTable.ReadString(201514)
Exit Sub
ElseIf InStr(expression, char2 & char1) Then
message = StringTable.ReadString(1421165) & ListSamples.Quote(char2 & char1, False) & StringTable.ReadString(1421194)
Exit Sub
End If
Next
Next
' Matches only the whole specials table as one contiguous run, not any single special.
If InStr(expression, specials) Then
message = StringTable.ReadString(1421165) & ListSamples.Quote(specials, False) & StringTable.ReadString(1421194)
Exit Sub
End If
If InStr(expression, StringTable.ReadString(1421410)) Then
message = StringTable.ReadString(1421165) & ListSamples.Quote(StringTable.ReadString(1421410), False) & StringTable.ReadString(1421194)
Exit Sub
End If
' Both orders of each digit/letter pair are tested, so it makes no difference which character
' comes first.
For digitPos = 1 To digits.Length
char1 = Mid(digits, digitPos, 1)
For letterPos = 1 To letters.Length
char2 = Mid(letters, letterPos, 1)
If InStr(expression, char1 & char2) Then
message = StringTable.ReadString(1421165) & ListSamples.Quote(char1 & char2, False) & StringTable.ReadString(1421194)
Exit Sub
ElseIf InStr(expression, char2 & char1) Then
message = StringTable.ReadString(1421165) & ListSamples.Quote(char2 & char1, False) & StringTable.ReadString(1421194)
Exit Sub
End If
Next
Next
' Both loops cover the same digit table, so any two adjacent digits from it reach this message.
' Equal pairs were already caught by the first loop.
For digitPos = 1 To digits.Length
char1 = Mid(digits, digitPos, 1)
For otherDigitPos = 1 To digits.Length
char2 = Mid(digits, otherDigitPos, 1)
If InStr(expression, char1 & char2) Then
message = StringTable.ReadString(1421165) & ListSamples.Quote(char1 & char2, False) & StringTable.ReadString(1421194)
Exit Sub
ElseIf InStr(expression, char2 & char1) Then
message = StringTable.ReadString(1421165) & ListSamples.Quote(char2 & char1, False) & StringTable.ReadString(1421194)
Exit Sub
End If
Next
Next
Case 2
Dim invalidEndings As String
' If the last character of the expression appears in this combined text, the expression is
' rejected before it is rewritten.
invalidEndings = Values.PrimaryText & StringTable.ReadString(1421415)
' These run in order: the first may add a prefix, and the second may then remove one leading
' character.
If Left(expression, 1) = StringTable.ReadString(295317) Then expression = StringTable.ReadString(5922) & expression
If Left(expression, 1) = StringTable.ReadString(393449) Then expression = Right(expression, expression.Length - 1)
If InStr(invalidEndings, Right(expression, 1)) Then
message = StringTable.ReadString(1421434) & ListSamples.Quote(Right(expression, 1), False) & StringTable.ReadString(1421525)
Exit Sub
End If
expression = Replace(expression, StringTable.ReadString(397736), CStr(-1.7E+308))
expression = Replace(expression, StringTable.ReadString(1421542), StringTable.ReadString(1421553))
expression = Replace(expression, StringTable.ReadString(1421560), StringTable.ReadString(934614))
expression = Replace(expression, StringTable.ReadString(956963), StringTable.ReadString(956968))
expression = Replace(expression, StringTable.ReadString(1421569), StringTable.ReadString(37525))
expression = Replace(expression, StringTable.ReadString(295317), StringTable.ReadString(956975))
expression = Replace(expression, StringTable.ReadString(956975), StringTable.ReadString(956980))
expression = Replace(expression, StringTable.ReadString(1421574), StringTable.ReadString(244249))
expression = Replace(expression, StringTable.ReadString(1421579), StringTable.ReadString(244246))
expression = Replace(expression, StringTable.ReadString(1421584), StringTable.ReadString(241810))
expression = Replace(expression, StringTable.ReadString(956787), StringTable.ReadString(397909))
expression = Replace(expression, StringTable.ReadString(956782), StringTable.ReadString(397904))
expression = Replace(expression, StringTable.ReadString(956792), StringTable.ReadString(397914))
' Balance is checked on the rewritten expression, not on the original input.
If Not IsBalancedExpression(expression, False) Then message = StringTable.ReadString(1421589) : Exit Sub
Case 3
If Not IsBalancedExpression(expression, False) Then message = StringTable.ReadString(1421589) : Exit Sub
End Select
End Sub
Public Sub ExpandBlocks(ByRef expression As String, ByRef message As String)
Dim block As String
Dim fileName As String
Dim content As String
Dim startPos As Integer
Dim endPos As Integer
Dim readFiles As New System.Collections.Generic.Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
' The marker is matched case-insensitively on an upper-cased copy, but the closing delimiter is
' searched for in the original text.
While InStr(UCase(expression), StringTable.ReadString(1421634))
If Not IsBalancedExpression(expression, False) Then message = StringTable.ReadString(1421589) : Exit Sub
startPos = InStr(UCase(expression), StringTable.ReadString(1421634))
endPos = InStr(startPos + 1, expression, StringTable.ReadString(37224))
' A block whose end is five or fewer positions after its start has no room for a name. For
' example, a block spanning positions 10 to 20 is 11 characters long and yields a 5-character file
' name: it drops 5 leading characters and then the final delimiter.
If endPos = 0 Or endPos - startPos <= 5 Then message = StringTable.ReadString(1421645) : Exit Sub
block = Mid(expression, startPos, endPos - startPos + 1)
fileName = Right(block, Len(block) - 5)
fileName = Left(fileName, Len(fileName) - 1)
content = StoragePaths.ReadFileWithoutLineBreaks(fileName, message)
If message <> "" Then Exit Sub
' The dictionary persists across iterations, so the cycle check sees every file read so far.
readFiles(fileName) = content
' A fresh visited list is used for each check.
If IncludesFile(fileName, fileName, readFiles, New System.Collections.Generic.List(Of String)) Then message = StringTable.ReadString(1421645) : Exit Sub
' Every copy of the block is replaced at once. Markers brought in by the content are expanded on
' later passes.
expression = ListSamples.ReplaceAll(expression, block, content)
End While
End Sub
''' <summary>
''' Depth-first search over the contents read so far. It returns True when a chain of include
''' references from current reaches target. For example, if A includes B and B includes A, then
''' checking A recurses into B and finds A. Visited names are stored upper-cased to stop revisits.
''' </summary>
Private Function IncludesFile(ByVal current As String, ByVal target As String, ByVal contents As System.Collections.Generic.Dictionary(Of String, String), ByVal visited As System.Collections.Generic.List(Of String)) As Boolean
visited.Add(UCase(current))
For Each name As String In contents.Keys
If InStr(UCase(contents(current)), StringTable.ReadString(1421634) & UCase(name) & UCase(StringTable.ReadString(37224))) Then
If String.Compare(name, target, True) = 0 Then Return True
If Not visited.Contains(UCase(name)) AndAlso IncludesFile(name, target, contents, visited) Then Return True
End If
Next
Return False
End Function
Public Sub EnsureInitialized()
' A RowCount of zero means not yet built. Setting it to 1 makes later calls skip the build.
If GlobalSettings.RowCount = 0 Then
ResourceParser.BuildLengthIndex()
GlobalSettings.RowCount = 1
End If
End Sub
''' <summary>
''' Segments are stored from index 1, and index 0 is left unused. An unpaired delimiter sets message
''' and stops. FoundSegment is set to 1 when a segment is found and is not reset otherwise.
''' </summary>
Public Sub SplitSegments(ByRef text As String, ByRef count As Integer, ByRef segments() As String, ByRef foundSegment As Integer, ByRef message As String)
Dim endPos As Integer
Dim startPos As Integer
Dim placeholder As String
count = 0
While InStr(text, StringTable.ReadString(388185))
startPos = InStr(text, StringTable.ReadString(388185))
endPos = InStr(startPos + 1, text, StringTable.ReadString(388185))
If endPos = 0 Then message = StringTable.ReadString(1421740) : Exit Sub
count = count + 1
foundSegment = 1
ReDim Preserve segments(count)
segments(count) = Mid(text, startPos, endPos - startPos + 1)
placeholder = StringTable.ReadString(261249) & Format(count, StringTable.ReadString(525706))
' Every copy of the segment is replaced, so repeated identical segments share one index.
text = ListSamples.ReplaceAll(text, segments(count), placeholder)
' Stored segments of two characters or fewer keep their delimiters.
If Len(segments(count)) > 2 Then segments(count) = Mid(segments(count), 2, Len(segments(count)) - 2)
End While
ListSamples.RemoveAllOccurrences(text, StringTable.ReadString(280206))
ListSamples.RemoveAllOccurrences(text, StringTable.ReadString(293051))
' Runs after the loop, so turning placeholder prefixes into delimiters cannot restart the search.
text = ListSamples.ReplaceAll(text, StringTable.ReadString(261249), StringTable.ReadString(388185))
End Sub
End Module
End Namespace
