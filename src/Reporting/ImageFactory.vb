Namespace Reporting
''' <summary>
''' Settings, window placement and DPI scaling for the forms, and the images they show.
''' Settings are kept in a plain INI-style text file in the user's application-data folder: one
''' [area\section] block per form or group, key=value lines. Sizes given in 96-DPI pixels are
''' scaled to the screen's DPI. Many names below are the forms' own names for the same few
''' operations; each passes on to the one that does the work.
''' </summary>
Module ImageFactory

    ''' <summary>The part of the settings file a value belongs to.</summary>
    Public Enum GridArea
        [Default]
        Default2
        ComplianceSection
        Data
        FormSettings
        FormState
        Forms
        General
        Ini
        Layout
        Options
        Procedures
        Product
        Settings
        Stored
        User
        UserSettings
    End Enum

    ''' <summary>Where a report is sent.</summary>
    Public Enum OutputKind
        Output
        Editor
        Gallery
        Currents
        Standard
        opGenerateOutput
        opNonSavedOutputProject
        opStandardPrint
    End Enum

    ''' <summary>How often updates are looked for.</summary>
    Public Enum ViewMode2
        EveryRun
        Daily
        Weekly
        Biweekly
        Monthly
        Bimonthly
        Quarterly
        HalfYearly
        Yearly
    End Enum

#Region "Settings file"

    Private _settings As Dictionary(Of String, Dictionary(Of String, String))
    Private ReadOnly _settingsLock As New Object()

    ''' <summary>The folder of the user's settings, created when missing.</summary>
    Public Function SettingsFolder() As String
        Dim folder As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), Application.ProductName)
        If Not IO.Directory.Exists(folder) Then IO.Directory.CreateDirectory(folder)
        Return folder
    End Function

    Public Function SettingsFile() As String
        Return IO.Path.Combine(SettingsFolder(), "settings.ini")
    End Function

    Private Function SectionName(ByVal area As GridArea, ByVal section As String) As String
        Return area.ToString() & "\" & section
    End Function

    Private Function LoadIni(ByVal fileName As String) As Dictionary(Of String, Dictionary(Of String, String))
        Dim result As New Dictionary(Of String, Dictionary(Of String, String))(StringComparer.OrdinalIgnoreCase)
        If Not IO.File.Exists(fileName) Then Return result
        Dim current As Dictionary(Of String, String) = Nothing
        For Each rawLine As String In IO.File.ReadAllLines(fileName)
            Dim line As String = rawLine.Trim()
            If line.StartsWith("[") AndAlso line.EndsWith("]") Then
                Dim name As String = line.Substring(1, line.Length - 2)
                If Not result.TryGetValue(name, current) Then
                    current = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                    result(name) = current
                End If
            ElseIf current IsNot Nothing AndAlso line.Contains("=") Then
                Dim pos As Integer = line.IndexOf("="c)
                current(line.Substring(0, pos)) = Unescape(line.Substring(pos + 1))
            End If
        Next
        Return result
    End Function

    Private Function Escape(ByVal value As String) As String
        Return value.Replace("\", "\\").Replace(vbCr, "\r").Replace(vbLf, "\n")
    End Function

    Private Function Unescape(ByVal value As String) As String
        Dim text As New System.Text.StringBuilder()
        Dim i As Integer = 0
        While i < value.Length
            If value(i) = "\"c AndAlso i + 1 < value.Length Then
                Select Case value(i + 1)
                    Case "r"c : text.Append(vbCr)
                    Case "n"c : text.Append(vbLf)
                    Case Else : text.Append(value(i + 1))
                End Select
                i += 2
            Else
                text.Append(value(i))
                i += 1
            End If
        End While
        Return text.ToString()
    End Function

    Private Function Store() As Dictionary(Of String, Dictionary(Of String, String))
        SyncLock _settingsLock
            If _settings Is Nothing Then _settings = LoadIni(SettingsFile())
            Return _settings
        End SyncLock
    End Function

    ''' <summary>Writes every setting held back to the settings file.</summary>
    Public Sub SaveWindowSettings()
        SyncLock _settingsLock
            If _settings Is Nothing Then Exit Sub
            Dim lines As New List(Of String)
            For Each section As KeyValuePair(Of String, Dictionary(Of String, String)) In _settings
                lines.Add("[" & section.Key & "]")
                For Each entry As KeyValuePair(Of String, String) In section.Value
                    lines.Add(entry.Key & "=" & Escape(entry.Value))
                Next
            Next
            IO.File.WriteAllLines(SettingsFile(), lines.ToArray())
        End SyncLock
    End Sub

    ''' <summary>Loads the settings file, creating the user's settings folder when missing.</summary>
    Public Sub InitializeRegistry()
        SyncLock _settingsLock
            _settings = LoadIni(SettingsFile())
        End SyncLock
    End Sub

    ''' <summary>
    ''' The stored text of key in area\section, or defaultValue when none is stored; at most
    ''' maxLength characters.
    ''' </summary>
    Public Function ReadValue(ByVal area As GridArea, ByVal section As String, ByVal key As String, ByVal defaultValue As Object, Optional ByVal maxLength As Integer = 500) As String
        Dim result As String = If(defaultValue Is Nothing, "", CStr(defaultValue))
        Dim values As Dictionary(Of String, String) = Nothing
        SyncLock _settingsLock
            If Store().TryGetValue(SectionName(area, section), values) Then
                Dim stored As String = Nothing
                If values.TryGetValue(If(key, ""), stored) Then result = stored
            End If
        End SyncLock
        If maxLength > 0 AndAlso result.Length > maxLength Then result = result.Substring(0, maxLength)
        Return result
    End Function

    Public Function ReadEntry(ByVal area As GridArea, ByVal section As String, ByVal key As String, ByVal defaultValue As Object, Optional ByVal maxLength As Integer = 500) As String
        Return ReadValue(area, section, key, defaultValue, maxLength)
    End Function

    ''' <summary>Stores value under key in area\section; flush writes the file at once.</summary>
    Public Sub WriteSetting(ByVal area As GridArea, ByVal section As String, ByVal key As String, ByVal value As Object, Optional ByVal flush As Boolean = True)
        SyncLock _settingsLock
            Dim values As Dictionary(Of String, String) = Nothing
            Dim name As String = SectionName(area, section)
            If Not Store().TryGetValue(name, values) Then
                values = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                _settings(name) = values
            End If
            values(If(key, "")) = If(value Is Nothing, "", CStr(value))
        End SyncLock
        If flush Then SaveWindowSettings()
    End Sub

    Public Sub SaveFormSize(ByVal area As GridArea, ByVal section As String, ByVal key As String, ByVal value As Object, ByVal flush As Boolean)
        WriteSetting(area, section, key, value, flush)
    End Sub

    ''' <summary>
    ''' Reads key from section of an INI file into buffer, as the Windows profile call does, and
    ''' returns the number of characters read, at most size. defaultValue is used when the key is absent.
    ''' </summary>
    Public Function MapCNameType(ByVal section As String, ByVal key As String, ByVal defaultValue As String, ByRef buffer As String, ByVal size As Integer, ByVal fileName As String) As Integer
        Dim result As String = If(defaultValue, "")
        Dim values As Dictionary(Of String, String) = Nothing
        If LoadIni(fileName).TryGetValue(If(section, ""), values) Then
            Dim stored As String = Nothing
            If values.TryGetValue(If(key, ""), stored) Then result = stored
        End If
        If result.Length > size Then result = result.Substring(0, size)
        buffer = result & If(buffer IsNot Nothing AndAlso buffer.Length > result.Length, buffer.Substring(result.Length), "")
        Return result.Length
    End Function

#End Region

#Region "Folders and files"

    ''' <summary>The path of a Windows shell folder given by its CSIDL number.</summary>
    Public Function GetSpecialFolder(ByVal csidl As Integer) As String
        Dim folder As Environment.SpecialFolder
        Select Case csidl
            Case 5 : folder = Environment.SpecialFolder.Personal
            Case 26 : folder = Environment.SpecialFolder.ApplicationData
            Case 28 : folder = Environment.SpecialFolder.LocalApplicationData
            Case 35 : folder = Environment.SpecialFolder.CommonApplicationData
            Case 46 : folder = Environment.SpecialFolder.CommonDocuments
            Case Else : folder = Environment.SpecialFolder.ApplicationData
        End Select
        Dim result As String = Environment.GetFolderPath(folder)
        If result = "" Then result = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
        Return result
    End Function

    ''' <summary>A checksum of the text: the sum of its character codes, each weighted by its position.</summary>
    Public Function GetChecksum(ByVal text As String) As Long
        Dim sum As Long = 0
        If text Is Nothing Then Return 0
        For i As Integer = 0 To text.Length - 1
            sum = (sum + CLng(AscW(text(i))) * (i + 1)) Mod 2147483647L
        Next
        Return sum
    End Function

    ''' <summary>The digits of a version or date text read as one number: "7.1.2" gives 712.</summary>
    Public Function VersionToNumber(ByVal text As String) As Integer
        Dim digits As New System.Text.StringBuilder()
        For Each ch As Char In If(text, "")
            If Char.IsDigit(ch) Then digits.Append(ch)
        Next
        Dim result As Integer = 0
        If digits.Length > 0 Then Integer.TryParse(digits.ToString(), result)
        Return result
    End Function

    ''' <summary>Gives fileName the extension of the auto-recover file.</summary>
    Public Sub psRenameFileExtensions(ByRef fileName As String, ByVal autoRecoverFileName As String)
        If String.IsNullOrEmpty(fileName) OrElse String.IsNullOrEmpty(autoRecoverFileName) Then Exit Sub
        fileName = IO.Path.ChangeExtension(fileName, IO.Path.GetExtension(autoRecoverFileName))
    End Sub

    Private Sub EnsureFolder(ByVal folder As String)
        If Not String.IsNullOrEmpty(folder) AndAlso Not IO.Directory.Exists(folder) Then IO.Directory.CreateDirectory(folder)
    End Sub

    ''' <summary>Makes sure the templates folder exists (fileName, when given, is a folder to use instead).</summary>
    Public Sub LoadTemplates(ByVal fileName As String, ByVal reset As Boolean)
        EnsureFolder(If(fileName <> "", fileName, GlobalSettings.ImportFileName))
    End Sub

    Public Sub LoadColorSettings()
        EnsureFolder(GlobalSettings.ReportFooter)
    End Sub

    Public Sub LoadFormatSettings(ByVal fileName As String, ByVal reset As Boolean)
        EnsureFolder(If(fileName <> "", fileName, GlobalSettings.ReportHeader))
    End Sub

    Public Sub LoadChartSettings(ByVal fileName As String, ByVal reset As Boolean)
        EnsureFolder(If(fileName <> "", fileName, GlobalSettings.ReportSubtitle))
    End Sub

    Public Sub LoadSymbolSettings()
        EnsureFolder(GlobalSettings.ReportSubtitle)
    End Sub

    ''' <summary>The program's own folder for temporary files.</summary>
    Public Function TempFolder() As String
        Return IO.Path.Combine(IO.Path.GetTempPath(), Application.ProductName)
    End Function

    ''' <summary>Removes the files left in the program's temporary folder.</summary>
    Public Sub DeleteTempFiles()
        Dim folder As String = TempFolder()
        If Not IO.Directory.Exists(folder) Then Exit Sub
        For Each fileName As String In IO.Directory.GetFiles(folder)
            Try
                IO.File.Delete(fileName)
            Catch ex As IO.IOException
            Catch ex As UnauthorizedAccessException
            End Try
        Next
    End Sub

    ''' <summary>Moves the files of oldFolder into newFolder, leaving any that already exist there.</summary>
    Private Sub MoveFolderFiles(ByVal oldFolder As String, ByVal newFolder As String)
        If String.IsNullOrEmpty(oldFolder) OrElse Not IO.Directory.Exists(oldFolder) Then Exit Sub
        If String.Equals(IO.Path.GetFullPath(oldFolder), IO.Path.GetFullPath(newFolder), StringComparison.OrdinalIgnoreCase) Then Exit Sub
        For Each fileName As String In IO.Directory.GetFiles(oldFolder)
            Dim target As String = IO.Path.Combine(newFolder, IO.Path.GetFileName(fileName))
            If Not IO.File.Exists(target) Then IO.File.Move(fileName, target)
        Next
    End Sub

    ''' <summary>Makes folder the documents folder; moveFiles moves the files of the old one into it.</summary>
    Public Sub SetDocumentsFolder(ByVal folder As String, ByVal moveFiles As Boolean)
        EnsureFolder(folder)
        If moveFiles Then MoveFolderFiles(GlobalSettings.CurrentSheetSettings.DocumentsFolder, folder)
        GlobalSettings.CurrentSheetSettings.DocumentsFolder = folder
    End Sub

    Public Sub SetMacrosFolder(ByVal folder As String, ByVal moveFiles As Boolean)
        EnsureFolder(folder)
        If moveFiles Then MoveFolderFiles(GlobalSettings.XAxisLabel, folder)
        GlobalSettings.XAxisLabel = folder
    End Sub

    Public Sub SetAutosaveFolder(ByVal folder As String, ByVal moveFiles As Boolean)
        EnsureFolder(folder)
        If moveFiles Then MoveFolderFiles(GlobalSettings.ConfidenceLabel, folder)
        GlobalSettings.ConfidenceLabel = folder
    End Sub

#End Region

#Region "Licence"

    ''' <summary>
    ''' Checks the stored licence fields. The program holds no means of verifying a key here, so
    ''' no stored field, key or date makes the licence pass: the state is left unlicensed and
    ''' inactive, and the registration path of the start follows.
    ''' </summary>
    Public Sub CheckLicense(ByRef details As Licensing.LicenseDetails)
        details.License = Licensing.myLicense.NoLicenseKey
        details.IsActive = False
        details.IsTrial = False
    End Sub

    ''' <summary>Sets IsActive and IsTrial of the current licence from its licence state.</summary>
    Public Sub UpdateLicenseState()
        With GlobalSettings.CurrentProjectInfo
            Select Case .License
                Case Licensing.myLicense.Licensed_Perpetual, Licensing.myLicense.Licensed_Student,
                     Licensing.myLicense.Licensed_StudentLab, Licensing.myLicense.Licensed_WillExpire
                    .IsActive = True
                    .IsTrial = False
                Case Else
                    .IsActive = False
                    .IsTrial = False
            End Select
        End With
    End Sub

#End Region

#Region "DPI scaling"

    Private _dpiX As Single = 0

    ''' <summary>The screen's horizontal DPI, 96 when it cannot be read.</summary>
    Public Function ScreenDpi() As Single
        If _dpiX = 0 Then
            Try
                Using g As Graphics = Graphics.FromHwnd(IntPtr.Zero)
                    _dpiX = g.DpiX
                End Using
            Catch ex As Exception
                _dpiX = 96
            End Try
            If _dpiX <= 0 Then _dpiX = 96
        End If
        Return _dpiX
    End Function

    ''' <summary>Screen DPI over 96: 1 on a standard screen, 1.5 at 144 DPI.</summary>
    Public Function DpiFactor() As Double
        Return ScreenDpi() / 96.0#
    End Function

    ''' <summary>A length in 96-DPI pixels scaled to the screen, rounded.</summary>
    Public Function [Get](ByVal value As Double) As Integer
        Return CInt(System.Math.Round(value * DpiFactor()))
    End Function

    ''' <summary>A length in twips (1/1440 inch) in screen pixels.</summary>
    Public Function TwipsToPixels(ByVal twips As Double) As Integer
        Return CInt(System.Math.Round(twips * ScreenDpi() / 1440.0#))
    End Function

#End Region

#Region "Images"

    ''' <summary>
    ''' A copy of source resized by factor, and by the DPI factor when forDpi is set. Nothing
    ''' stays Nothing.
    ''' </summary>
    Public Function ScaleImage(ByVal source As Image, ByVal factor As Double, ByVal forDpi As Boolean) As Image
        Return AdjustImage(source, 1.0, 1.0, forDpi, factor)
    End Function

    ''' <summary>A copy of source drawn at opacity (0 to 1).</summary>
    Public Function FadeImage(ByVal source As Image, ByVal opacity As Double, ByVal forDpi As Boolean) As Image
        Return AdjustImage(source, 1.0, opacity, forDpi)
    End Function

    ''' <summary>
    ''' A copy of source with its colours multiplied by brightness and its alpha by opacity, resized
    ''' by sizeFactor (and the DPI factor when forDpi is set).
    ''' </summary>
    Public Function AdjustImage(ByVal source As Image, ByVal brightness As Double, ByVal opacity As Double, ByVal forDpi As Boolean, Optional ByVal sizeFactor As Double = 1.0) As Image
        If source Is Nothing Then Return Nothing
        Dim factor As Double = If(sizeFactor > 0, sizeFactor, 1.0) * If(forDpi, DpiFactor(), 1.0)
        Dim width As Integer = System.Math.Max(1, CInt(System.Math.Round(source.Width * factor)))
        Dim height As Integer = System.Math.Max(1, CInt(System.Math.Round(source.Height * factor)))
        Dim result As New Bitmap(width, height)
        Using g As Graphics = Graphics.FromImage(result)
            g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            Dim b As Single = CSng(brightness)
            Dim matrix As New Imaging.ColorMatrix(New Single()() {
                New Single() {b, 0, 0, 0, 0},
                New Single() {0, b, 0, 0, 0},
                New Single() {0, 0, b, 0, 0},
                New Single() {0, 0, 0, CSng(opacity), 0},
                New Single() {0, 0, 0, 0, 1}})
            Using attributes As New Imaging.ImageAttributes()
                attributes.SetColorMatrix(matrix)
                g.DrawImage(source, New Rectangle(0, 0, width, height), 0, 0, source.Width, source.Height, GraphicsUnit.Pixel, attributes)
            End Using
        End Using
        Return result
    End Function

#End Region

#Region "Forms"

    Private ReadOnly _scaledForms As New List(Of WeakReference)

    ''' <summary>
    ''' Scales the form and its controls to the screen's DPI, once per form, when scaleForDpi is
    ''' set and the screen is not at 96 DPI.
    ''' </summary>
    Public Sub ApplyFormStyle(ByVal target As Form, ByVal scaleForDpi As Boolean)
        If target Is Nothing OrElse Not scaleForDpi Then Exit Sub
        Dim factor As Single = CSng(DpiFactor())
        If System.Math.Abs(factor - 1.0!) < 0.01 Then Exit Sub
        For Each item As WeakReference In _scaledForms
            If item.Target Is target Then Exit Sub
        Next
        _scaledForms.Add(New WeakReference(target))
        target.Scale(New SizeF(factor, factor))
    End Sub

    Public Sub ApplyFormLayout(ByVal target As Form, ByVal scaleForDpi As Boolean)
        ApplyFormStyle(target, scaleForDpi)
    End Sub

    Public Sub SetDialogFormTitleClr(ByVal target As Form)
        ApplyFormStyle(target, True)
    End Sub

    ''' <summary>Centres a form on the working area of its screen.</summary>
    Public Sub CenterForm(ByVal target As Object, ByVal keepSize As Boolean)
        Dim f As Form = TryCast(target, Form)
        If f Is Nothing Then Exit Sub
        Dim area As Rectangle = Screen.FromControl(f).WorkingArea
        If Not keepSize Then
            If f.Width > area.Width Then f.Width = area.Width
            If f.Height > area.Height Then f.Height = area.Height
        End If
        f.StartPosition = FormStartPosition.Manual
        f.Location = New Point(area.Left + (area.Width - f.Width) \ 2, area.Top + (area.Height - f.Height) \ 2)
    End Sub

    ''' <summary>Makes the form taller by extraHeight pixels.</summary>
    Public Sub GrowForm(ByVal target As Form, ByVal extraHeight As Integer)
        If target IsNot Nothing Then target.Height += extraHeight
    End Sub

    Public Sub FormResize(ByVal target As Form, ByVal extraHeight As Integer)
        GrowForm(target, extraHeight)
    End Sub

    Public Sub MaximizeForm(ByVal target As Form, ByVal maximize As Boolean)
        If target IsNot Nothing Then target.WindowState = If(maximize, FormWindowState.Maximized, FormWindowState.Normal)
    End Sub

    ''' <summary>Switches a form between maximized and normal; restore only leaves a maximized form normal.</summary>
    Public Sub SwitchWindowState(ByVal target As Form, ByVal restore As Boolean)
        If target Is Nothing Then Exit Sub
        If target.WindowState = FormWindowState.Maximized Then
            target.WindowState = FormWindowState.Normal
        ElseIf Not restore Then
            target.WindowState = FormWindowState.Maximized
        End If
    End Sub

    Public Sub SetMaximizeBox(ByVal target As Form, ByVal enabled As Boolean)
        If target IsNot Nothing Then target.MaximizeBox = enabled
    End Sub

    Public Sub MakeFormTopMost(ByVal target As Form, ByVal topMost As Boolean)
        If target IsNot Nothing Then target.TopMost = topMost
    End Sub

    Public Sub SetFormEnabled(ByVal target As Form, ByVal enabled As Boolean)
        If target IsNot Nothing Then target.Enabled = enabled
    End Sub

    Public Sub SetFormIcon(ByVal target As Form, ByVal showIcon As Boolean)
        If target IsNot Nothing Then target.ShowIcon = showIcon
    End Sub

    Public Sub ShowBorder(ByVal target As Form, ByVal sizable As Boolean)
        If target IsNot Nothing Then target.FormBorderStyle = If(sizable, FormBorderStyle.Sizable, FormBorderStyle.FixedDialog)
    End Sub

    Public Sub ResetFormBorder(ByVal target As Form, ByVal sizable As Boolean)
        ShowBorder(target, sizable)
    End Sub

    Public Sub ShowForm(ByVal target As Form, ByVal activate As Boolean)
        If target Is Nothing Then Exit Sub
        target.Show()
        If activate Then target.Activate()
    End Sub

    Public Sub BringFormToFront(ByVal target As Form)
        If target Is Nothing Then Exit Sub
        If target.WindowState = FormWindowState.Minimized Then target.WindowState = FormWindowState.Normal
        target.BringToFront()
        target.Activate()
    End Sub

    Public Sub RefreshControls(ByVal target As Control)
        If target IsNot Nothing Then target.Refresh()
    End Sub

    Private ReadOnly _hoverColors As New Dictionary(Of Control, Color)

    ''' <summary>Lightens each child control of target while the mouse is over it.</summary>
    Public Sub AddHoverHighlight(ByVal target As Control)
        If target Is Nothing Then Exit Sub
        For Each child As Control In target.Controls
            If Not _hoverColors.ContainsKey(child) Then
                _hoverColors(child) = child.BackColor
                AddHandler child.MouseEnter, AddressOf OnHoverEnter
                AddHandler child.MouseLeave, AddressOf OnHoverLeave
            End If
        Next
    End Sub

    ''' <summary>Removes the hover handlers added to the controls of a form.</summary>
    Public Sub RemoveFormsEventHandlers(ByVal target As Form)
        If target Is Nothing Then Exit Sub
        For Each child As Control In New List(Of Control)(_hoverColors.Keys)
            If child.FindForm() Is target OrElse child.IsDisposed Then
                RemoveHandler child.MouseEnter, AddressOf OnHoverEnter
                RemoveHandler child.MouseLeave, AddressOf OnHoverLeave
                _hoverColors.Remove(child)
            End If
        Next
    End Sub

    Private Sub OnHoverEnter(ByVal sender As Object, ByVal e As EventArgs)
        Dim c As Control = TryCast(sender, Control)
        If c IsNot Nothing AndAlso _hoverColors.ContainsKey(c) Then c.BackColor = ControlPaint.Light(_hoverColors(c))
    End Sub

    Private Sub OnHoverLeave(ByVal sender As Object, ByVal e As EventArgs)
        Dim c As Control = TryCast(sender, Control)
        If c IsNot Nothing AndAlso _hoverColors.ContainsKey(c) Then c.BackColor = _hoverColors(c)
    End Sub

    Private Function ReadInteger(ByVal section As String, ByVal key As String, ByVal defaultValue As Integer) As Integer
        Dim result As Integer
        If Integer.TryParse(ReadValue(GridArea.FormState, section, key, CStr(defaultValue)), result) Then Return result
        Return defaultValue
    End Function

    ''' <summary>Stores the size, position and window state of a form, and layoutValue (a splitter distance or page index) with them.</summary>
    Public Sub SaveFormSize(ByVal target As Form, Optional ByVal layoutValue As Object = Nothing)
        If target Is Nothing Then Exit Sub
        SaveFormPosition(target)
        If layoutValue IsNot Nothing Then WriteSetting(GridArea.FormState, target.Name, "Layout", CStr(layoutValue), True)
    End Sub

    ''' <summary>Stores the size, position and window state of a form under its name and suffix.</summary>
    Public Sub SaveFormPosition(ByVal target As Form, Optional ByVal suffix As String = "")
        If target Is Nothing Then Exit Sub
        Dim section As String = target.Name & suffix
        Dim bounds As Rectangle = If(target.WindowState = FormWindowState.Normal, target.Bounds, target.RestoreBounds)
        WriteSetting(GridArea.FormState, section, "Left", CStr(bounds.Left), False)
        WriteSetting(GridArea.FormState, section, "Top", CStr(bounds.Top), False)
        WriteSetting(GridArea.FormState, section, "Width", CStr(bounds.Width), False)
        WriteSetting(GridArea.FormState, section, "Height", CStr(bounds.Height), False)
        WriteSetting(GridArea.FormState, section, "Maximized", CStr(target.WindowState = FormWindowState.Maximized), True)
    End Sub

    ''' <summary>
    ''' Sizes a form from its stored size, or width x height (96-DPI pixels) when none is stored,
    ''' never below minWidth x minHeight, and keeps it on screen. The position is restored too.
    ''' </summary>
    Public Sub LoadFormPosition(ByVal target As Form, ByVal width As Integer, ByVal height As Integer, ByVal minWidth As Integer, ByVal minHeight As Integer, Optional ByVal suffix As String = "")
        If target Is Nothing Then Exit Sub
        Dim section As String = target.Name & suffix
        target.MinimumSize = New Size([Get](minWidth), [Get](minHeight))
        Dim w As Integer = ReadInteger(section, "Width", [Get](width))
        Dim h As Integer = ReadInteger(section, "Height", [Get](height))
        Dim area As Rectangle = Screen.FromControl(target).WorkingArea
        w = System.Math.Min(System.Math.Max(w, target.MinimumSize.Width), area.Width)
        h = System.Math.Min(System.Math.Max(h, target.MinimumSize.Height), area.Height)
        target.Size = New Size(w, h)
        Dim left As Integer = ReadInteger(section, "Left", Integer.MinValue)
        Dim top As Integer = ReadInteger(section, "Top", Integer.MinValue)
        If left <> Integer.MinValue AndAlso top <> Integer.MinValue Then
            target.StartPosition = FormStartPosition.Manual
            left = System.Math.Max(area.Left, System.Math.Min(left, area.Right - w))
            top = System.Math.Max(area.Top, System.Math.Min(top, area.Bottom - h))
            target.Location = New Point(left, top)
        End If
        If ReadValue(GridArea.FormState, section, "Maximized", "False") = CStr(True) Then target.WindowState = FormWindowState.Maximized
    End Sub

    ''' <summary>
    ''' LoadFormPosition with the form's stored layout value: layoutValue receives the value stored
    ''' by SaveFormSize, or defaultValue when none is stored. With no defaultValue, layoutValue is a
    ''' suffix of the stored name and is left as it is.
    ''' </summary>
    Public Sub RestoreFormSize(ByVal target As Form, ByVal width As Integer, ByVal height As Integer, ByVal minWidth As Integer, ByVal minHeight As Integer, ByRef layoutValue As Object, Optional ByVal defaultValue As Object = Nothing)
        If target Is Nothing Then Exit Sub
        If defaultValue Is Nothing Then
            LoadFormPosition(target, width, height, minWidth, minHeight, If(layoutValue Is Nothing, "", CStr(layoutValue)))
            Exit Sub
        End If
        LoadFormPosition(target, width, height, minWidth, minHeight)
        layoutValue = ReadValue(GridArea.FormState, target.Name, "Layout", CStr(defaultValue))
    End Sub

    Public Sub ApplyFormLayout(ByVal target As Form, ByVal width As Integer, ByVal height As Integer, ByVal minWidth As Integer, ByVal minHeight As Integer, ByRef layoutValue As Object, Optional ByVal defaultValue As Object = Nothing)
        RestoreFormSize(target, width, height, minWidth, minHeight, layoutValue, defaultValue)
    End Sub

    Public Sub FormResize(ByVal target As Form, ByVal width As Integer, ByVal height As Integer, ByVal minWidth As Integer, ByVal minHeight As Integer, ByRef layoutValue As Object, Optional ByVal defaultValue As Object = Nothing)
        RestoreFormSize(target, width, height, minWidth, minHeight, layoutValue, defaultValue)
    End Sub

#End Region

#Region "Names the forms use for the same operations"

    Public Function ReadSetting(ByVal area As GridArea, ByVal section As String, ByVal key As String, ByVal defaultValue As Object, Optional ByVal maxLength As Integer = 500) As String
        Return ReadValue(area, section, key, defaultValue, maxLength)
    End Function

    Public Function GetFormSetting(ByVal area As GridArea, ByVal section As String, ByVal key As String, ByVal defaultValue As Object, Optional ByVal maxLength As Integer = 500) As String
        Return ReadValue(area, section, key, defaultValue, maxLength)
    End Function

    Public Function ReadINI(ByVal area As GridArea, ByVal section As String, ByVal key As String, ByVal defaultValue As Object, Optional ByVal maxLength As Integer = 500) As String
        Return ReadValue(area, section, key, defaultValue, maxLength)
    End Function

    Public Function ReadWindowSetting(ByVal area As GridArea, ByVal section As String, ByVal key As String, ByVal defaultValue As Object, Optional ByVal maxLength As Integer = 500) As String
        Return ReadValue(area, section, key, defaultValue, maxLength)
    End Function

    Public Function ReadIniSetting(ByVal area As GridArea, ByVal section As String, ByVal key As String, ByVal defaultValue As Object, Optional ByVal maxLength As Integer = 500) As String
        Return ReadValue(area, section, key, defaultValue, maxLength)
    End Function

    Public Function LoadVariable(ByVal area As GridArea, ByVal section As String, ByVal key As String, ByVal defaultValue As Object, Optional ByVal maxLength As Integer = 500) As String
        Return ReadValue(area, section, key, defaultValue, maxLength)
    End Function

    Public Sub WriteValue(ByVal area As GridArea, ByVal section As String, ByVal key As String, ByVal value As Object, Optional ByVal flush As Boolean = True)
        WriteSetting(area, section, key, value, flush)
    End Sub

    Public Sub SaveSetting(ByVal area As GridArea, ByVal section As String, ByVal key As String, ByVal value As Object, Optional ByVal flush As Boolean = True)
        WriteSetting(area, section, key, value, flush)
    End Sub

    Public Sub SaveFormSetting(ByVal area As GridArea, ByVal section As String, ByVal key As String, ByVal value As Object, Optional ByVal flush As Boolean = True)
        WriteSetting(area, section, key, value, flush)
    End Sub

    Public Sub WriteRegistryKey(ByVal area As GridArea, ByVal section As String, ByVal key As String, ByVal value As Object, Optional ByVal flush As Boolean = True)
        WriteSetting(area, section, key, value, flush)
    End Sub

    Public Sub WriteIniValue(ByVal area As GridArea, ByVal section As String, ByVal key As String, ByVal value As Object, Optional ByVal flush As Boolean = True)
        WriteSetting(area, section, key, value, flush)
    End Sub

    Public Sub WriteINI(ByVal area As GridArea, ByVal section As String, ByVal key As String, ByVal value As Object, Optional ByVal flush As Boolean = True)
        WriteSetting(area, section, key, value, flush)
    End Sub

    Public Sub My_PerformSYSTEMLog(ByVal area As GridArea, ByVal section As String, ByVal key As String, ByVal value As Object, Optional ByVal flush As Boolean = True)
        WriteSetting(area, section, key, value, flush)
    End Sub

    Public Sub LogText(ByVal area As GridArea, ByVal section As String, ByVal key As String, ByVal value As Object, Optional ByVal flush As Boolean = True)
        WriteSetting(area, section, key, value, flush)
    End Sub

    Public Sub SaveWindowSetting(ByVal area As GridArea, ByVal section As String, ByVal key As String, ByVal value As Object, Optional ByVal flush As Boolean = True)
        WriteSetting(area, section, key, value, flush)
    End Sub

    Public Sub StoreSetting(ByVal area As GridArea, ByVal section As String, ByVal key As String, ByVal value As Object, Optional ByVal flush As Boolean = True)
        WriteSetting(area, section, key, value, flush)
    End Sub

    Public Sub ScSaveSetup(ByVal area As GridArea, ByVal section As String, ByVal key As String, ByVal value As Object, Optional ByVal flush As Boolean = True)
        WriteSetting(area, section, key, value, flush)
    End Sub

    Public Sub WriteIniSetting(ByVal area As GridArea, ByVal section As String, ByVal key As String, ByVal value As Object, Optional ByVal flush As Boolean = True)
        WriteSetting(area, section, key, value, flush)
    End Sub

    Public Sub wrinf(ByVal area As GridArea, ByVal section As String, ByVal key As String, ByVal value As Object, Optional ByVal flush As Boolean = True)
        WriteSetting(area, section, key, value, flush)
    End Sub

    Public Sub WriteRegSettingKey(ByVal area As GridArea, ByVal section As String, ByVal key As String, ByVal value As Object, Optional ByVal flush As Boolean = True)
        WriteSetting(area, section, key, value, flush)
    End Sub

    Public Sub UpdateTabTitle(ByVal area As GridArea, ByVal section As String, ByVal key As String, ByVal value As Object, Optional ByVal flush As Boolean = True)
        WriteSetting(area, section, key, value, flush)
    End Sub

    Public Sub GetMetaFile(ByVal area As GridArea, ByVal section As String, ByVal key As String, ByVal value As Object, Optional ByVal flush As Boolean = True)
        WriteSetting(area, section, key, value, flush)
    End Sub

    Public Sub UpdateSetting(ByVal area As GridArea, ByVal section As String, ByVal key As String, ByVal value As Object, Optional ByVal flush As Boolean = True)
        WriteSetting(area, section, key, value, flush)
    End Sub

    Public Sub SetVariable(ByVal area As GridArea, ByVal section As String, ByVal key As String, ByVal value As Object, Optional ByVal flush As Boolean = True)
        WriteSetting(area, section, key, value, flush)
    End Sub

    Public Sub SaveMenuState(ByVal area As GridArea, ByVal section As String, ByVal key As String, ByVal value As Object, Optional ByVal flush As Boolean = True)
        WriteSetting(area, section, key, value, flush)
    End Sub

    Public Sub SaveAppSetting(ByVal area As GridArea, ByVal section As String, ByVal key As String, ByVal value As Object, Optional ByVal flush As Boolean = True)
        WriteSetting(area, section, key, value, flush)
    End Sub

    Public Sub JournalWriteLine(ByVal area As GridArea, ByVal section As String, ByVal key As String, ByVal value As Object, Optional ByVal flush As Boolean = True)
        WriteSetting(area, section, key, value, flush)
    End Sub

    Public Sub SaveAFormPos(ByVal area As GridArea, ByVal section As String, ByVal key As String, ByVal value As Object, Optional ByVal flush As Boolean = True)
        WriteSetting(area, section, key, value, flush)
    End Sub

    Public Sub WriteUserSetting(ByVal area As GridArea, ByVal section As String, ByVal key As String, ByVal value As Object, Optional ByVal flush As Boolean = True)
        WriteSetting(area, section, key, value, flush)
    End Sub

    Public Sub SaveDataSetting(ByVal area As GridArea, ByVal section As String, ByVal key As String, ByVal value As Object, Optional ByVal flush As Boolean = True)
        WriteSetting(area, section, key, value, flush)
    End Sub

    Public Sub ShowInformationPanel(ByVal area As GridArea, ByVal section As String, ByVal key As String, ByVal value As Object, Optional ByVal flush As Boolean = True)
        WriteSetting(area, section, key, value, flush)
    End Sub

    Public Sub DoMeta(ByVal area As GridArea, ByVal section As String, ByVal key As String, ByVal value As Object, Optional ByVal flush As Boolean = True)
        WriteSetting(area, section, key, value, flush)
    End Sub

    Public Sub WriteProfile(ByVal area As GridArea, ByVal section As String, ByVal key As String, ByVal value As Object, Optional ByVal flush As Boolean = True)
        WriteSetting(area, section, key, value, flush)
    End Sub

    Public Sub SaveSettings(ByVal area As GridArea, ByVal section As String, ByVal key As String, ByVal value As Object, Optional ByVal flush As Boolean = True)
        WriteSetting(area, section, key, value, flush)
    End Sub

    Public Sub WriteToRegistry(ByVal area As GridArea, ByVal section As String, ByVal key As String, ByVal value As Object, Optional ByVal flush As Boolean = True)
        WriteSetting(area, section, key, value, flush)
    End Sub

    Public Sub ExecuteProgram(ByVal area As GridArea, ByVal section As String, ByVal key As String, ByVal value As Object, Optional ByVal flush As Boolean = True)
        WriteSetting(area, section, key, value, flush)
    End Sub

    Public Sub SaveVariable(ByVal area As GridArea, ByVal section As String, ByVal key As String, ByVal value As Object, Optional ByVal flush As Boolean = True)
        WriteSetting(area, section, key, value, flush)
    End Sub

    Public Sub WriteRegistryValues(ByVal area As GridArea, ByVal section As String, ByVal key As String, ByVal value As Object, Optional ByVal flush As Boolean = True)
        WriteSetting(area, section, key, value, flush)
    End Sub

    Public Sub AppendBoxText(ByVal area As GridArea, ByVal section As String, ByVal key As String, ByVal value As Object, Optional ByVal flush As Boolean = True)
        WriteSetting(area, section, key, value, flush)
    End Sub

    Public Sub cmdPPlotMBGRB_Display(ByVal area As GridArea, ByVal section As String, ByVal key As String, ByVal value As Object, Optional ByVal flush As Boolean = True)
        WriteSetting(area, section, key, value, flush)
    End Sub

    Public Sub AddUserLog(ByVal area As GridArea, ByVal section As String, ByVal key As String, ByVal value As Object, Optional ByVal flush As Boolean = True)
        WriteSetting(area, section, key, value, flush)
    End Sub

    Public Sub SetAppSetting(ByVal area As GridArea, ByVal section As String, ByVal key As String, ByVal value As Object, Optional ByVal flush As Boolean = True)
        WriteSetting(area, section, key, value, flush)
    End Sub

    Public Sub SaveErrLog(ByVal area As GridArea, ByVal section As String, ByVal key As String, ByVal value As Object, Optional ByVal flush As Boolean = True)
        WriteSetting(area, section, key, value, flush)
    End Sub

    Public Sub AddMessage(ByVal area As GridArea, ByVal section As String, ByVal key As String, ByVal value As Object, Optional ByVal flush As Boolean = True)
        WriteSetting(area, section, key, value, flush)
    End Sub

    Public Function ScaleX(ByVal value As Double) As Integer
        Return [Get](value)
    End Function

    Public Function ScaleValue(ByVal value As Double) As Integer
        Return [Get](value)
    End Function

    Public Function ScaleY(ByVal value As Double) As Integer
        Return [Get](value)
    End Function

    Public Function GetWidth(ByVal value As Double) As Integer
        Return [Get](value)
    End Function

    Public Function ScaleSize(ByVal value As Double) As Integer
        Return [Get](value)
    End Function

    Public Function GetScaled(ByVal value As Double) As Integer
        Return [Get](value)
    End Function

    Public Function P_93_ScaleInt(ByVal value As Double) As Integer
        Return [Get](value)
    End Function

    Public Function ScaleDpi(ByVal value As Double) As Integer
        Return [Get](value)
    End Function

    Public Function ScaleWidth(ByVal value As Double) As Integer
        Return [Get](value)
    End Function

    Public Function ScaleFactor(ByVal value As Double) As Integer
        Return [Get](value)
    End Function

    Public Function IR(ByVal value As Double) As Integer
        Return [Get](value)
    End Function

    Public Function ScaleD(ByVal value As Double) As Integer
        Return [Get](value)
    End Function

    Public Function ScaleForDpi(ByVal value As Double) As Integer
        Return [Get](value)
    End Function

    Public Function ScaleToDpi(ByVal value As Double) As Integer
        Return [Get](value)
    End Function

    Public Function ScaleNumber(ByVal value As Double) As Integer
        Return [Get](value)
    End Function

    Public Function PixelConverter(ByVal value As Double) As Integer
        Return [Get](value)
    End Function

    Public Function Setwd(ByVal value As Double) As Integer
        Return [Get](value)
    End Function

    Public Function FontSizeAdjust(ByVal value As Double) As Integer
        Return [Get](value)
    End Function

    Public Function CWX(ByVal value As Double) As Integer
        Return [Get](value)
    End Function

    Public Function ScalePixels(ByVal value As Double) As Integer
        Return [Get](value)
    End Function

    Public Function DPI(ByVal value As Double) As Integer
        Return [Get](value)
    End Function

    Public Function SafeInteger(ByVal value As Double) As Integer
        Return [Get](value)
    End Function

    Public Function SafeConvert(ByVal value As Double) As Integer
        Return [Get](value)
    End Function

    Public Function ucw(ByVal value As Double) As Integer
        Return [Get](value)
    End Function

    Public Function GetSplitDistance(ByVal value As Double) As Integer
        Return [Get](value)
    End Function

    Public Function DisplayWidth(ByVal value As Double) As Integer
        Return [Get](value)
    End Function

    Public Function PromptResizeSplitLocations(ByVal value As Double) As Integer
        Return [Get](value)
    End Function

    Public Function Twips2Pixels_X(ByVal twips As Double) As Integer
        Return TwipsToPixels(twips)
    End Function

    Public Function TwipsToPixelsX(ByVal twips As Double) As Integer
        Return TwipsToPixels(twips)
    End Function

    Public Function Twips2Pixels_Y(ByVal twips As Double) As Integer
        Return TwipsToPixels(twips)
    End Function

    Public Function DisplayTwips(ByVal twips As Double) As Integer
        Return TwipsToPixels(twips)
    End Function

    Public Function GetImageKey(ByVal source As Image, ByVal factor As Double, ByVal forDpi As Boolean) As Image
        Return ScaleImage(source, factor, forDpi)
    End Function

    Public Function ResizeImageForDPI(ByVal source As Image, ByVal factor As Double, ByVal forDpi As Boolean) As Image
        Return ScaleImage(source, factor, forDpi)
    End Function

    Public Function GetScaledImage(ByVal source As Image, ByVal factor As Double, ByVal forDpi As Boolean) As Image
        Return ScaleImage(source, factor, forDpi)
    End Function

    Public Function ResizeImage(ByVal source As Image, ByVal factor As Double, ByVal forDpi As Boolean) As Image
        Return ScaleImage(source, factor, forDpi)
    End Function

    Public Function Resize_Image(ByVal source As Image, ByVal factor As Double, ByVal forDpi As Boolean) As Image
        Return ScaleImage(source, factor, forDpi)
    End Function

    Public Function GetImage(ByVal source As Image, ByVal factor As Double, ByVal forDpi As Boolean) As Image
        Return ScaleImage(source, factor, forDpi)
    End Function

    Public Function ImageStretch(ByVal source As Image, ByVal factor As Double, ByVal forDpi As Boolean) As Image
        Return ScaleImage(source, factor, forDpi)
    End Function

    Public Function GetBitmap(ByVal source As Image, ByVal factor As Double, ByVal forDpi As Boolean) As Image
        Return ScaleImage(source, factor, forDpi)
    End Function

    Public Function ResizeImageByPercent(ByVal source As Image, ByVal factor As Double, ByVal forDpi As Boolean) As Image
        Return ScaleImage(source, factor, forDpi)
    End Function

    Public Function ReduceImage(ByVal source As Image, ByVal factor As Double, ByVal forDpi As Boolean) As Image
        Return ScaleImage(source, factor, forDpi)
    End Function

    Public Function RENLEVOLoadHighResIcon(ByVal source As Image, ByVal factor As Double, ByVal forDpi As Boolean) As Image
        Return ScaleImage(source, factor, forDpi)
    End Function

    Public Function GetSmallButtonImage(ByVal source As Image, ByVal factor As Double, ByVal forDpi As Boolean) As Image
        Return ScaleImage(source, factor, forDpi)
    End Function

    Public Function ChangeIconColor(ByVal source As Image, ByVal factor As Double, ByVal forDpi As Boolean) As Image
        Return ScaleImage(source, factor, forDpi)
    End Function

    Public Function ChangeBrightness(ByVal source As Image, ByVal factor As Double, ByVal forDpi As Boolean) As Image
        Return AdjustImage(source, factor, 1.0, forDpi)
    End Function

    Public Function GetLightImage(ByVal source As Image, ByVal factor As Double, ByVal forDpi As Boolean) As Image
        Return AdjustImage(source, factor, 1.0, forDpi)
    End Function

    Public Function Bright(ByVal source As Image, ByVal factor As Double, ByVal forDpi As Boolean) As Image
        Return AdjustImage(source, factor, 1.0, forDpi)
    End Function

    Public Function P_03_CreateColorized(ByVal source As Image, ByVal factor As Double, ByVal forDpi As Boolean) As Image
        Return AdjustImage(source, factor, 1.0, forDpi)
    End Function

    Public Sub ScaleForm(ByVal target As Form, ByVal scaleForDpi As Boolean)
        ApplyFormStyle(target, scaleForDpi)
    End Sub

    Public Sub PrepareForm(ByVal target As Form, ByVal scaleForDpi As Boolean)
        ApplyFormStyle(target, scaleForDpi)
    End Sub

    Public Sub SetupForm(ByVal target As Form, ByVal scaleForDpi As Boolean)
        ApplyFormStyle(target, scaleForDpi)
    End Sub

    Public Sub ApplyFormSettings(ByVal target As Form, ByVal scaleForDpi As Boolean)
        ApplyFormStyle(target, scaleForDpi)
    End Sub

    Public Sub ScaleFormForDpi(ByVal target As Form, ByVal scaleForDpi As Boolean)
        ApplyFormStyle(target, scaleForDpi)
    End Sub

    Public Sub Positioning_Routine(ByVal target As Form, ByVal scaleForDpi As Boolean)
        ApplyFormStyle(target, scaleForDpi)
    End Sub

    Public Sub SetBackColor(ByVal target As Form, ByVal scaleForDpi As Boolean)
        ApplyFormStyle(target, scaleForDpi)
    End Sub

    Public Sub PerformLayilCtrls(ByVal target As Form, ByVal scaleForDpi As Boolean)
        ApplyFormStyle(target, scaleForDpi)
    End Sub

    Public Sub ApplyUITheme(ByVal target As Form, ByVal scaleForDpi As Boolean)
        ApplyFormStyle(target, scaleForDpi)
    End Sub

    Public Sub UseOlderButtons(ByVal target As Form, ByVal scaleForDpi As Boolean)
        ApplyFormStyle(target, scaleForDpi)
    End Sub

    Public Sub StartUpForm(ByVal target As Form, ByVal scaleForDpi As Boolean)
        ApplyFormStyle(target, scaleForDpi)
    End Sub

    Public Sub SkinForm(ByVal target As Form, ByVal scaleForDpi As Boolean)
        ApplyFormStyle(target, scaleForDpi)
    End Sub

    Public Sub ShowWhiteForms(ByVal target As Form, ByVal scaleForDpi As Boolean)
        ApplyFormStyle(target, scaleForDpi)
    End Sub

    Public Sub SetupMetroForm(ByVal target As Form, ByVal scaleForDpi As Boolean)
        ApplyFormStyle(target, scaleForDpi)
    End Sub

    Public Sub SetTheme(ByVal target As Form, ByVal scaleForDpi As Boolean)
        ApplyFormStyle(target, scaleForDpi)
    End Sub

    Public Sub SetForm(ByVal target As Form, ByVal scaleForDpi As Boolean)
        ApplyFormStyle(target, scaleForDpi)
    End Sub

    Public Sub AddToolTipsToControl(ByVal target As Form, ByVal scaleForDpi As Boolean)
        ApplyFormStyle(target, scaleForDpi)
    End Sub

    Public Sub ColorChart_Sub(ByVal target As Form, ByVal scaleForDpi As Boolean)
        ApplyFormStyle(target, scaleForDpi)
    End Sub

    Public Sub ApplyFormImages(ByVal target As Form, ByVal scaleForDpi As Boolean)
        ApplyFormStyle(target, scaleForDpi)
    End Sub

    Public Sub AutoScaleDialogs(ByVal target As Form, ByVal scaleForDpi As Boolean)
        ApplyFormStyle(target, scaleForDpi)
    End Sub

    Public Sub ApplyFormFont(ByVal target As Form, ByVal scaleForDpi As Boolean)
        ApplyFormStyle(target, scaleForDpi)
    End Sub

    Public Sub ResizeMe(ByVal target As Form, ByVal scaleForDpi As Boolean)
        ApplyFormStyle(target, scaleForDpi)
    End Sub

    Public Sub SetControlsFont(ByVal target As Form, ByVal scaleForDpi As Boolean)
        ApplyFormStyle(target, scaleForDpi)
    End Sub

    Public Sub ApplyFormScaling(ByVal target As Form, ByVal scaleForDpi As Boolean)
        ApplyFormStyle(target, scaleForDpi)
    End Sub

    Public Sub SetFormColor(ByVal target As Form, ByVal scaleForDpi As Boolean)
        ApplyFormStyle(target, scaleForDpi)
    End Sub

    Public Sub GenFormLoad(ByVal target As Form, ByVal scaleForDpi As Boolean)
        ApplyFormStyle(target, scaleForDpi)
    End Sub

    Public Sub PromptThemeForm(ByVal target As Form, ByVal scaleForDpi As Boolean)
        ApplyFormStyle(target, scaleForDpi)
    End Sub

    Public Sub FormatForRENLEVO(ByVal target As Form, ByVal scaleForDpi As Boolean)
        ApplyFormStyle(target, scaleForDpi)
    End Sub

    Public Sub GUIControl(ByVal target As Form, ByVal scaleForDpi As Boolean)
        ApplyFormStyle(target, scaleForDpi)
    End Sub

    Public Sub SetControlSelectionMode(ByVal target As Form, ByVal scaleForDpi As Boolean)
        ApplyFormStyle(target, scaleForDpi)
    End Sub

    Public Sub RENLEVOPixelsInitialize(ByVal target As Form, ByVal scaleForDpi As Boolean)
        ApplyFormStyle(target, scaleForDpi)
    End Sub

    Public Sub EnableThemes(ByVal target As Form, ByVal scaleForDpi As Boolean)
        ApplyFormStyle(target, scaleForDpi)
    End Sub

    Public Sub ChangeColourScheme(ByVal target As Form, ByVal scaleForDpi As Boolean)
        ApplyFormStyle(target, scaleForDpi)
    End Sub

    Public Sub ScaleFormLayout(ByVal target As Form, ByVal scaleForDpi As Boolean)
        ApplyFormStyle(target, scaleForDpi)
    End Sub

    Public Sub InitializeForm(ByVal target As Form, ByVal scaleForDpi As Boolean)
        ApplyFormStyle(target, scaleForDpi)
    End Sub

    Public Sub P_31_OptsForm_InitializeLoad(ByVal target As Form, ByVal scaleForDpi As Boolean)
        ApplyFormStyle(target, scaleForDpi)
    End Sub

    Public Sub DeactivateAero(ByVal target As Form, ByVal scaleForDpi As Boolean)
        ApplyFormStyle(target, scaleForDpi)
    End Sub

    Public Sub SET_FORM_SIZE_EQUAL_TO_BTN_SIZE_YES_NO_CANCEL(ByVal target As Form, ByVal scaleForDpi As Boolean)
        ApplyFormStyle(target, scaleForDpi)
    End Sub

    Public Sub SetFormAttributes(ByVal target As Form, ByVal scaleForDpi As Boolean)
        ApplyFormStyle(target, scaleForDpi)
    End Sub

    Public Sub myCenterFormOnDesktop(ByVal target As Object, ByVal keepSize As Boolean)
        CenterForm(target, keepSize)
    End Sub

    Public Sub DisplayCenter(ByVal target As Object, ByVal keepSize As Boolean)
        CenterForm(target, keepSize)
    End Sub

    Public Sub CenterControlG(ByVal target As Object, ByVal keepSize As Boolean)
        CenterForm(target, keepSize)
    End Sub

    Public Sub PlaceForm(ByVal target As Object, ByVal keepSize As Boolean)
        CenterForm(target, keepSize)
    End Sub

    Public Sub PosFactors(ByVal target As Object, ByVal keepSize As Boolean)
        CenterForm(target, keepSize)
    End Sub

    Public Sub SetFormHeight(ByVal target As Form, ByVal extraHeight As Integer)
        GrowForm(target, extraHeight)
    End Sub

    Public Sub SetControlHeight(ByVal target As Form, ByVal extraHeight As Integer)
        GrowForm(target, extraHeight)
    End Sub

    Public Sub AdjustFormHeight(ByVal target As Form, ByVal extraHeight As Integer)
        GrowForm(target, extraHeight)
    End Sub

    Public Sub SizeSpreadForMessage(ByVal target As Form, ByVal extraHeight As Integer)
        GrowForm(target, extraHeight)
    End Sub

    Public Sub SetTopRowHeight(ByVal target As Form, ByVal extraHeight As Integer)
        GrowForm(target, extraHeight)
    End Sub

    Public Sub SetTitlePanelHeight(ByVal target As Form, ByVal extraHeight As Integer)
        GrowForm(target, extraHeight)
    End Sub

    Public Sub SetSnapshotHeight(ByVal target As Form, ByVal extraHeight As Integer)
        GrowForm(target, extraHeight)
    End Sub

    Public Sub SetMenuHeight(ByVal target As Form, ByVal extraHeight As Integer)
        GrowForm(target, extraHeight)
    End Sub

    Public Sub AdjustShapeTop(ByVal target As Form, ByVal extraHeight As Integer)
        GrowForm(target, extraHeight)
    End Sub

    Public Sub ResizeNC(ByVal target As Form, ByVal extraHeight As Integer)
        GrowForm(target, extraHeight)
    End Sub

    Public Sub OffsetChildControls(ByVal target As Form, ByVal extraHeight As Integer)
        GrowForm(target, extraHeight)
    End Sub

    Public Sub AdjustFooterHeight(ByVal target As Form, ByVal extraHeight As Integer)
        GrowForm(target, extraHeight)
    End Sub

    Public Sub OffsetControls(ByVal target As Form, ByVal extraHeight As Integer)
        GrowForm(target, extraHeight)
    End Sub

    Public Sub AdjustHiddenLabels(ByVal target As Form, ByVal extraHeight As Integer)
        GrowForm(target, extraHeight)
    End Sub

    Public Sub ResizeNavPanel(ByVal target As Form, ByVal extraHeight As Integer)
        GrowForm(target, extraHeight)
    End Sub

    Public Sub OffsetTop(ByVal target As Form, ByVal extraHeight As Integer)
        GrowForm(target, extraHeight)
    End Sub

    Public Sub AdjustCaptionOffset(ByVal target As Form, ByVal extraHeight As Integer)
        GrowForm(target, extraHeight)
    End Sub

    Public Sub SetHeightPlotArea(ByVal target As Form, ByVal extraHeight As Integer)
        GrowForm(target, extraHeight)
    End Sub

    Public Sub Event2Form(ByVal target As Form, ByVal extraHeight As Integer)
        GrowForm(target, extraHeight)
    End Sub

    Public Sub AdjustControlHeights(ByVal target As Form, ByVal extraHeight As Integer)
        GrowForm(target, extraHeight)
    End Sub

    Public Sub SaveFormLayout(ByVal target As Form, Optional ByVal layoutValue As Object = Nothing)
        SaveFormSize(target, layoutValue)
    End Sub

    Public Sub SaveSplitterSetting(ByVal target As Form, Optional ByVal layoutValue As Object = Nothing)
        SaveFormSize(target, layoutValue)
    End Sub

    Public Sub SaveSplitterDistance(ByVal target As Form, Optional ByVal layoutValue As Object = Nothing)
        SaveFormSize(target, layoutValue)
    End Sub

    Public Sub WDim(ByVal target As Form, Optional ByVal layoutValue As Object = Nothing)
        SaveFormSize(target, layoutValue)
    End Sub

    Public Sub SaveWindowSize(ByVal target As Form, Optional ByVal layoutValue As Object = Nothing)
        SaveFormSize(target, layoutValue)
    End Sub

    Public Sub SetFormSizeCoords(ByVal target As Form, Optional ByVal layoutValue As Object = Nothing)
        SaveFormSize(target, layoutValue)
    End Sub

    Public Sub SaveWinInfo(ByVal target As Form, Optional ByVal layoutValue As Object = Nothing)
        SaveFormSize(target, layoutValue)
    End Sub

    Public Sub SetIniVals(ByVal target As Form, Optional ByVal layoutValue As Object = Nothing)
        SaveFormSize(target, layoutValue)
    End Sub

    Public Sub SaveSetup(ByVal target As Form, Optional ByVal layoutValue As Object = Nothing)
        SaveFormSize(target, layoutValue)
    End Sub

    Public Sub SaveSplitterLayout(ByVal target As Form, Optional ByVal layoutValue As Object = Nothing)
        SaveFormSize(target, layoutValue)
    End Sub

    Public Sub SaveSplitterLocation(ByVal target As Form, Optional ByVal layoutValue As Object = Nothing)
        SaveFormSize(target, layoutValue)
    End Sub

    Public Sub SaveFormGeometry(ByVal target As Form, Optional ByVal layoutValue As Object = Nothing)
        SaveFormSize(target, layoutValue)
    End Sub

    Public Sub UcwHeightWidthRecord(ByVal target As Form, Optional ByVal layoutValue As Object = Nothing)
        SaveFormSize(target, layoutValue)
    End Sub

    Public Sub SaveFormIni(ByVal target As Form, Optional ByVal layoutValue As Object = Nothing)
        SaveFormSize(target, layoutValue)
    End Sub

    Public Sub RestoreFormLayout(ByVal target As Form, ByVal width As Integer, ByVal height As Integer, ByVal minWidth As Integer, ByVal minHeight As Integer, ByRef layoutValue As Object, Optional ByVal defaultValue As Object = Nothing)
        RestoreFormSize(target, width, height, minWidth, minHeight, layoutValue, defaultValue)
    End Sub

    Public Sub InitializeFormSize(ByVal target As Form, ByVal width As Integer, ByVal height As Integer, ByVal minWidth As Integer, ByVal minHeight As Integer, ByRef layoutValue As Object, Optional ByVal defaultValue As Object = Nothing)
        RestoreFormSize(target, width, height, minWidth, minHeight, layoutValue, defaultValue)
    End Sub

    Public Sub SetFormSize(ByVal target As Form, ByVal width As Integer, ByVal height As Integer, ByVal minWidth As Integer, ByVal minHeight As Integer, ByRef layoutValue As Object, Optional ByVal defaultValue As Object = Nothing)
        RestoreFormSize(target, width, height, minWidth, minHeight, layoutValue, defaultValue)
    End Sub

    Public Sub SizeForm(ByVal target As Form, ByVal width As Integer, ByVal height As Integer, ByVal minWidth As Integer, ByVal minHeight As Integer, ByRef layoutValue As Object, Optional ByVal defaultValue As Object = Nothing)
        RestoreFormSize(target, width, height, minWidth, minHeight, layoutValue, defaultValue)
    End Sub

    Public Sub ResizeForm(ByVal target As Form, ByVal width As Integer, ByVal height As Integer, ByVal minWidth As Integer, ByVal minHeight As Integer, ByRef layoutValue As Object, Optional ByVal defaultValue As Object = Nothing)
        RestoreFormSize(target, width, height, minWidth, minHeight, layoutValue, defaultValue)
    End Sub

    Public Sub SetWindowSize(ByVal target As Form, ByVal width As Integer, ByVal height As Integer, ByVal minWidth As Integer, ByVal minHeight As Integer, ByRef layoutValue As Object, Optional ByVal defaultValue As Object = Nothing)
        RestoreFormSize(target, width, height, minWidth, minHeight, layoutValue, defaultValue)
    End Sub

    Public Sub SetWinInfo(ByVal target As Form, ByVal width As Integer, ByVal height As Integer, ByVal minWidth As Integer, ByVal minHeight As Integer, ByRef layoutValue As Object, Optional ByVal defaultValue As Object = Nothing)
        RestoreFormSize(target, width, height, minWidth, minHeight, layoutValue, defaultValue)
    End Sub

    Public Sub SetTheSizes(ByVal target As Form, ByVal width As Integer, ByVal height As Integer, ByVal minWidth As Integer, ByVal minHeight As Integer, ByRef layoutValue As Object, Optional ByVal defaultValue As Object = Nothing)
        RestoreFormSize(target, width, height, minWidth, minHeight, layoutValue, defaultValue)
    End Sub

    Public Sub SetTabHelpTxt(ByVal target As Form, ByVal width As Integer, ByVal height As Integer, ByVal minWidth As Integer, ByVal minHeight As Integer, ByRef layoutValue As Object, Optional ByVal defaultValue As Object = Nothing)
        RestoreFormSize(target, width, height, minWidth, minHeight, layoutValue, defaultValue)
    End Sub

    Public Sub SetSplitters(ByVal target As Form, ByVal width As Integer, ByVal height As Integer, ByVal minWidth As Integer, ByVal minHeight As Integer, ByRef layoutValue As Object, Optional ByVal defaultValue As Object = Nothing)
        RestoreFormSize(target, width, height, minWidth, minHeight, layoutValue, defaultValue)
    End Sub

    Public Sub SetSplitterDistance(ByVal target As Form, ByVal width As Integer, ByVal height As Integer, ByVal minWidth As Integer, ByVal minHeight As Integer, ByRef layoutValue As Object, Optional ByVal defaultValue As Object = Nothing)
        RestoreFormSize(target, width, height, minWidth, minHeight, layoutValue, defaultValue)
    End Sub

    Public Sub UnhookEventsAtSplitContainer(ByVal target As Form, ByVal width As Integer, ByVal height As Integer, ByVal minWidth As Integer, ByVal minHeight As Integer, ByRef layoutValue As Object, Optional ByVal defaultValue As Object = Nothing)
        RestoreFormSize(target, width, height, minWidth, minHeight, layoutValue, defaultValue)
    End Sub

    Public Sub LoadFormGeometry(ByVal target As Form, ByVal width As Integer, ByVal height As Integer, ByVal minWidth As Integer, ByVal minHeight As Integer, ByRef layoutValue As Object, Optional ByVal defaultValue As Object = Nothing)
        RestoreFormSize(target, width, height, minWidth, minHeight, layoutValue, defaultValue)
    End Sub

    Public Sub DisplayFormSize(ByVal target As Form, ByVal width As Integer, ByVal height As Integer, ByVal minWidth As Integer, ByVal minHeight As Integer, ByRef layoutValue As Object, Optional ByVal defaultValue As Object = Nothing)
        RestoreFormSize(target, width, height, minWidth, minHeight, layoutValue, defaultValue)
    End Sub

    Public Sub FitFormToScreen(ByVal target As Form, ByVal width As Integer, ByVal height As Integer, ByVal minWidth As Integer, ByVal minHeight As Integer, ByRef layoutValue As Object, Optional ByVal defaultValue As Object = Nothing)
        RestoreFormSize(target, width, height, minWidth, minHeight, layoutValue, defaultValue)
    End Sub

    Public Sub FormSetup(ByVal target As Form, ByVal width As Integer, ByVal height As Integer, ByVal minWidth As Integer, ByVal minHeight As Integer, ByRef layoutValue As Object, Optional ByVal defaultValue As Object = Nothing)
        RestoreFormSize(target, width, height, minWidth, minHeight, layoutValue, defaultValue)
    End Sub

    Public Sub SetFormTopLeft(ByVal target As Form, ByVal width As Integer, ByVal height As Integer, ByVal minWidth As Integer, ByVal minHeight As Integer, ByRef layoutValue As Object, Optional ByVal defaultValue As Object = Nothing)
        RestoreFormSize(target, width, height, minWidth, minHeight, layoutValue, defaultValue)
    End Sub

    Public Sub P_99_Form_SetSizes(ByVal target As Form, ByVal width As Integer, ByVal height As Integer, ByVal minWidth As Integer, ByVal minHeight As Integer, ByRef layoutValue As Object, Optional ByVal defaultValue As Object = Nothing)
        RestoreFormSize(target, width, height, minWidth, minHeight, layoutValue, defaultValue)
    End Sub

    Public Sub UpdateAutoScroll(ByVal target As ScrollableControl)
        If target IsNot Nothing Then target.AutoScroll = True
    End Sub

    Public Sub FormResizePanelHScroll(ByVal target As ScrollableControl)
        If target IsNot Nothing Then target.AutoScroll = True
    End Sub

    Public Sub MoveShapeContainerToTop(ByVal target As Object)
        Dim c As Control = TryCast(target, Control)
        If c IsNot Nothing Then c.BringToFront()
    End Sub

    Public Sub AddShape(ByVal target As Object)
        Dim c As Control = TryCast(target, Control)
        If c IsNot Nothing Then c.BringToFront()
    End Sub

    Public Sub P_0591_ResizePanel(ByVal target As Control)
        If target IsNot Nothing Then target.PerformLayout()
    End Sub

    Public Sub ResizeRibbon(ByVal target As Control)
        If target IsNot Nothing Then target.PerformLayout()
    End Sub

    Public Sub ResizeAllControls(ByVal target As Control)
        If target IsNot Nothing Then target.PerformLayout()
    End Sub

    Public Sub AddMouseEnterLeaveToCtls(ByVal target As Control)
        AddHoverHighlight(target)
    End Sub

    Public Sub InitPanelButtons(ByVal target As Control)
        AddHoverHighlight(target)
    End Sub

    Public Sub UseHighRes(ByVal target As Control)
        AddHoverHighlight(target)
    End Sub

    Public Sub StylePanel(ByVal target As Control)
        AddHoverHighlight(target)
    End Sub

    Public Sub ApplyPanelStyle(ByVal target As Control)
        AddHoverHighlight(target)
    End Sub

    Public Sub ApplyControlStyle(ByVal target As Control)
        AddHoverHighlight(target)
    End Sub

    Public Sub SaveWindowPosition(ByVal target As Form)
        SaveFormPosition(target)
    End Sub

    Public Sub SaveFormPlacement(ByVal target As Form)
        SaveFormPosition(target)
    End Sub

    Public Sub P_10_SetWindowSize(ByVal target As Form)
        LoadFormPosition(target, target.Width, target.Height, target.MinimumSize.Width, target.MinimumSize.Height)
    End Sub

    Public Sub UnSetFormTopLeft(ByVal target As Form)
        LoadFormPosition(target, target.Width, target.Height, target.MinimumSize.Width, target.MinimumSize.Height)
    End Sub

#End Region

End Module
End Namespace
