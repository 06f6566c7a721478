' Opens modal editor dialogs for chart settings (borders, bars, colors, fills, gradients and value
' groups) and writes the result back through a ByRef parameter. Each editor keeps a Clone of the
' incoming value, fetches its dialog from AppHost.Forms, hands it a Clone plus the integer in
' _value1, and calls ShowDialog. Afterwards an accept flag decides whether the form's value is
' copied back or the saved original is restored. Some variants also repaint the calling button or
' record the color as recent. The two SetRadioChecked helpers map an index to one of several radio
' buttons.
Imports Reporting.LegendStructures
Imports Nevron.System

Namespace Reporting
Partial Module PlotRenderer3
    Public Sub EditBorderDotPlot(ByVal title As String, ByVal button As System.Windows.Forms.Button, _
           ByRef border As BorderDotPlotType, ByVal value As Integer)
        ' This saved clone is what the caller gets back when the dialog is not accepted, so
        ' changes made inside the form do not reach the caller on that path.
        Dim original As BorderDotPlotType = border.Clone()

        Dim form As ZENDEZO.BorderDotFrm = AppHost.Forms.GetBorderDotForm()
        Dim factory As AppHost.FormFactory = AppHost.Forms
        ' The form is fetched again as a plain Form, passed through ImageFactory.PrepareForm with
        ' False, and stored back with SetBorderDotForm, all before the fields are filled and the
        ' dialog is shown.
        Dim baseForm As System.Windows.Forms.Form = factory.GetBorderDotForm()
        ImageFactory.PrepareForm(baseForm, False)
        factory.SetBorderDotForm(CType(baseForm, ZENDEZO.BorderDotFrm))

        ' The caption is a string-table prefix followed by the caller's title.
        form._title = StringTable.ReadString(78907) & title
        form._borderDot = border.Clone()
        form._value1 = value

        Dim result = form.ShowDialog()
        ' A False _isActive after the dialog closes is the accept signal; any other state restores
        ' the original.
        If form._isActive = False Then
            border = form._borderDot.Clone()
        Else
            border = original.Clone()
        End If

        ' The form's _borderDot has already been cloned out by this point, so disposing the form
        ' does not affect the value handed back.
        form.Dispose()
        form = Nothing
    End Sub

    ''' <summary>
    ''' Same flow as EditBorderDotPlot, applied to a BorderDTraceType through the BorderDTraceFrm
    ''' dialog.
    ''' </summary>
    Public Sub EditBorderDTrace(ByVal title As String, ByVal button As System.Windows.Forms.Button, _
           ByRef border As BorderDTraceType, ByVal value As Integer)
        Dim original As BorderDTraceType = border.Clone()

        Dim form As ZENDEZO.BorderDTraceFrm = AppHost.Forms.GetBorderDTraceForm()
        Dim factory As AppHost.FormFactory = AppHost.Forms
        Dim baseForm As System.Windows.Forms.Form = factory.GetBorderDTraceForm()
        ImageFactory.PrepareForm(baseForm, False)
        factory.SetBorderDTraceForm(CType(baseForm, ZENDEZO.BorderDTraceFrm))

        form._title = StringTable.ReadString(78907) & title
        form._borderDTrace = border.Clone()
        form._value1 = value

        Dim result = form.ShowDialog()
        If form._isActive = False Then
            border = form._borderDTrace.Clone()
        Else
            border = original.Clone()
        End If

        form.Dispose()
        form = Nothing
    End Sub

    ''' <summary>
    ''' Same flow as EditBorderDotPlot, applied to a BorderHistoType through the BorderHistoFrm
    ''' dialog.
    ''' </summary>
    Public Sub EditBorderHisto(ByVal title As String, ByVal button As System.Windows.Forms.Button, _
           ByRef border As BorderHistoType, ByVal value As Integer)
        Dim original As BorderHistoType = border.Clone()

        Dim form As ZENDEZO.BorderHistoFrm = AppHost.Forms.GetBorderHistoForm()
        Dim factory As AppHost.FormFactory = AppHost.Forms
        Dim baseForm As System.Windows.Forms.Form = factory.GetBorderHistoForm()
        ImageFactory.PrepareForm(baseForm, False)
        factory.SetBorderHistoForm(CType(baseForm, ZENDEZO.BorderHistoFrm))

        form._title = StringTable.ReadString(78907) & title
        form._borderHisto = border.Clone()
        form._value1 = value

        Dim result = form.ShowDialog()
        If form._isActive = False Then
            border = form._borderHisto.Clone()
        Else
            border = original.Clone()
        End If

        form.Dispose()
        form = Nothing
    End Sub

    ''' <summary>
    ''' Same flow as the border editors for a BarType, except that barNumber is also passed to the
    ''' form before it is shown.
    ''' </summary>
    Public Sub EditBar(ByVal barNumber As Integer, ByRef button As System.Windows.Forms.Button, _
           ByRef bar As BarType, ByVal title As String, ByVal value As Integer)
        Dim original As BarType = bar.Clone()

        Dim form As ZENDEZO.BarsFrm = AppHost.Forms.GetBarsForm()
        Dim factory As AppHost.FormFactory = AppHost.Forms
        Dim baseForm As System.Windows.Forms.Form = factory.GetBarsForm()
        ImageFactory.PrepareForm(baseForm, False)
        factory.SetBarsForm(CType(baseForm, ZENDEZO.BarsFrm))

        form._title = StringTable.ReadString(78907) & title
        form._barNumber = barNumber
        form._bar = bar.Clone()
        form._value1 = value

        Dim result = form.ShowDialog()
        If form._isActive = False Then
            bar = form._bar.Clone()
        Else
            bar = original.Clone()
        End If

        form.Dispose()
        form = Nothing
    End Sub

    ''' <summary>
    ''' In this overload, form.Cancelled being False is the accept signal. On accept, the button is
    ''' repainted through RenderColorButton and the color is registered with
    ''' NumberParser2.AddRecentColor.
    ''' </summary>
    Public Sub EditColor(ByRef button As System.Windows.Forms.Button, ByRef color As System.Drawing.Color, _
           ByVal value As Integer)
        Dim form As ZENDEZO.ColorChooserFrm = AppHost.Forms.GetColorChooserForm()

        ' Color is a structure, so a plain assignment keeps the original value without a Clone.
        Dim original As System.Drawing.Color = color
        form._value1 = value
        form.MyColor = color

        Dim result = form.ShowDialog()
        If form.Cancelled = False Then
            color = form.MyColor
            RenderColorButton(0, button, color)
            NumberParser2.AddRecentColor(color)
        Else
            color = original
        End If

        form.Dispose()
        form = Nothing
    End Sub

    ''' <summary>
    ''' Integer overload, where the color is held as a packed ARGB value and converted to a Color
    ''' only for the dialog.
    ''' </summary>
    Public Sub EditColor(ByRef button As System.Windows.Forms.Button, ByRef color As Integer, _
           ByVal value As Integer)
        Dim form As ZENDEZO.ColorChooserFrm = AppHost.Forms.GetColorChooserForm()

        form._value1 = value
        Dim original As Integer = color
        form.MyColor = System.Drawing.Color.FromArgb(color)
        Dim result = form.ShowDialog()
        If form.Cancelled = False Then
            ' ToArgb packs alpha, red, green and blue into one Integer. For example, opaque red is
            ' &HFFFF0000, which reads as -65536 as a signed Integer; FromArgb above performs the
            ' reverse conversion.
            color = form.MyColor.ToArgb()
            RenderColorButton(0, button, form.MyColor)
            ' The recent list receives the packed integer through AddRecentColorIndex rather than
            ' the Color value.
            NumberParser2.AddRecentColorIndex(color)
        Else
            color = original
        End If

        form.Dispose()
        form = Nothing
    End Sub

    ''' <summary>
    ''' Fill editor that repaints the button through UpdateSplitButtonImage only on accept; on the
    ''' restore path the button image is left as it was.
    ''' </summary>
    Public Sub EditFill(ByRef button As System.Windows.Forms.Button, ByRef fill As FillStructure, _
           ByVal value As Integer)
        Dim form As ZENDEZO.FillColorFrm = AppHost.Forms.GetFillColorForm()
        Dim original As FillStructure = fill.Clone()

        form._fill = fill.Clone()
        form._value1 = value

        Dim result = form.ShowDialog()
        If form._isActive = False Then
            fill = form._fill.Clone()
            UpdateSplitButtonImage(1, 0, button, fill)
        Else
            fill = original.Clone()
        End If

        form.Dispose()
        form = Nothing
    End Sub

    ''' <summary>
    ''' Gradient editor with the same accept rule; only accepted gradients are drawn onto the
    ''' button, through ApplyGradientToButton.
    ''' </summary>
    Public Sub EditGradient(ByRef button As System.Windows.Forms.Button, ByRef gradient As GradientStructure, _
           ByVal value As Integer)
        Dim form As ZENDEZO.GradientFrm = AppHost.Forms.GetGradientForm()
        Dim original As GradientStructure = gradient.Clone()

        form._gradient = gradient.Clone()
        form._value1 = value

        Dim result = form.ShowDialog()
        If form._isActive = False Then
            gradient = form._gradient.Clone()
            ApplyGradientToButton(1, 0, button, gradient)
        Else
            gradient = original.Clone()
        End If

        form.Dispose()
        form = Nothing
    End Sub

    ''' <summary>
    ''' Same as the first EditFill, but it also reports the outcome through cancelled: False when
    ''' the form's fill was taken, True when the original was restored.
    ''' </summary>
    Public Sub EditFill(ByRef button As System.Windows.Forms.Button, ByRef fill As FillStructure, _
           ByVal value As Integer, ByRef cancelled As Boolean)
        Dim form As ZENDEZO.FillColorFrm = AppHost.Forms.GetFillColorForm()
        Dim original As FillStructure = fill.Clone()

        form._fill = fill.Clone()
        form._value1 = value

        Dim result = form.ShowDialog()
        If form._isActive = False Then
            fill = form._fill.Clone()
            UpdateSplitButtonImage(1, 0, button, fill)
            cancelled = False
        Else
            fill = original.Clone()
            cancelled = True
        End If

        form.Dispose()
        form = Nothing
    End Sub

    ''' <summary>
    ''' Variant without a button: it keeps the same accept-or-restore logic and cancelled flag, but
    ''' repaints nothing.
    ''' </summary>
    Public Sub EditFill(ByRef fill As FillStructure, ByVal value As Integer, ByRef cancelled As Boolean)
        Dim form As ZENDEZO.FillColorFrm = AppHost.Forms.GetFillColorForm()
        Dim original As FillStructure = fill.Clone()

        form._fill = fill.Clone()
        form._value1 = value

        Dim result = form.ShowDialog()
        If form._isActive = False Then
            fill = form._fill.Clone()
            cancelled = False
        Else
            fill = original.Clone()
            cancelled = True
        End If

        form.Dispose()
        form = Nothing
    End Sub

    ''' <summary>
    ''' Edits a ValueGroupsStructure. The mode value picks one of two label sets and is also stored
    ''' in form.Mode before the dialog opens.
    ''' </summary>
    Public Sub EditValueGroups(ByVal text1 As String, ByVal text2 As String, ByRef valueGroups As ValueGroupsStructure, _
           ByVal value As Integer, ByVal mode As Integer)
        Dim form As ZENDEZO.ValuesFrm = AppHost.Forms.GetValuesForm()
        Dim original As ValueGroupsStructure = valueGroups.Clone()

        form._text1 = text1
        form._valueGroups1 = valueGroups.Clone()
        form._text2 = text2
        form._value1 = value
        form.Mode = mode
        ' Only modes 1 and 2 replace the radio, label and heading texts; any other mode shows the
        ' form with the texts it already carries.
        Select Case mode
            Case 1
                form.Radio_SingleColor.Text = StringTable.ReadString(572671)
                form.Radio_MultiColors.Text = StringTable.ReadString(572752)
                form.Label1.Text = StringTable.ReadString(514288)
                form.HeadingUnderline2.Label.Text = StringTable.ReadString(572853)
                form.GetMainHeadingUnderline().Label.Text = StringTable.ReadString(572876)
                form.GetSubHeadingUnderline().Label.Text = StringTable.ReadString(572919)
            Case 2
                form.Radio_SingleColor.Text = StringTable.ReadString(572964)
                form.Radio_MultiColors.Text = StringTable.ReadString(573037)
                form.Label1.Text = StringTable.ReadString(65744)
                form.HeadingUnderline2.Label.Text = StringTable.ReadString(573130)
                form.GetMainHeadingUnderline().Label.Text = StringTable.ReadString(573149)
                form.GetSubHeadingUnderline().Label.Text = StringTable.ReadString(573188)
        End Select
        Dim result = form.ShowDialog()

        ' The accept rule is the same as in the other editors: a False _isActive takes the form's
        ' copy, anything else restores the clone saved on entry.
        If form._isActive = False Then
            valueGroups = form._valueGroups1.Clone()
        Else
            valueGroups = original.Clone()
        End If

        form.Dispose()
        form = Nothing
    End Sub

    ''' <summary>
    ''' Checks radio1 for index 0 and radio2 for index 1; index 2 and any other value change
    ''' nothing. Whether checking one button clears the other depends on their AutoCheck setting and
    ''' on whether they share a container.
    ''' </summary>
    Public Sub SetRadioChecked(ByVal index As Integer, ByRef radio1 As System.Windows.Forms.RadioButton, _
           ByRef radio2 As System.Windows.Forms.RadioButton)
        Select Case index
            Case 0
                radio1.Checked = True
            Case 1
                radio2.Checked = True
            Case 2
        End Select
    End Sub


    ''' <summary>
    ''' Three-button version: indices 0, 1 and 2 check radio1, radio2 and radio3, and any index
    ''' outside that range leaves all three as they are.
    ''' </summary>
    Public Sub SetRadioChecked2(ByVal index As Integer, ByRef radio1 As System.Windows.Forms.RadioButton, _
           ByRef radio2 As System.Windows.Forms.RadioButton, ByRef radio3 As System.Windows.Forms.RadioButton)
        Select Case index
            Case 0
                radio1.Checked = True
            Case 1
                radio2.Checked = True
            Case 2
                radio3.Checked = True
        End Select
    End Sub

End Module
End Namespace
