' Loads and lays out the dendrogram form. On Load it picks one of three start-up paths from
' DendroInput.SPL.GraphicsInitType, fills DendroData through PrepareDendroData when that path
' needs it, applies labels, and sizes and scales the splitters and shapes on the first load only,
' then runs the analysis. The _isInitialized flag gates the one-time layout and lets the resize
' and numeric-change handlers rerun RunAnalysis only after Load has completed.
Imports System.Drawing.Drawing2D
Imports Reporting
Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class DendroFrm
    Inherits System.Windows.Forms.Form

#Region " Class Level Declarations "

    ''' <summary>
    ''' PowerPacks line shapes and a shape container declared WithEvents so Handles clauses can bind
    ''' to them; ShapeContainer3 is raised to the top in the scaled layout branch of Load.
    ''' </summary>
    Private WithEvents LineShape26 As Microsoft.VisualBasic.PowerPacks.LineShape
    Private WithEvents LineShape27 As Microsoft.VisualBasic.PowerPacks.LineShape
    Private WithEvents LineShape28 As Microsoft.VisualBasic.PowerPacks.LineShape
    Private WithEvents ShapeContainer3 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Private WithEvents LineShape15 As Microsoft.VisualBasic.PowerPacks.LineShape
    Private WithEvents LineShape16 As Microsoft.VisualBasic.PowerPacks.LineShape
    Private WithEvents LineShape17 As Microsoft.VisualBasic.PowerPacks.LineShape
    Private WithEvents LineShape18 As Microsoft.VisualBasic.PowerPacks.LineShape
    Private WithEvents LineShape19 As Microsoft.VisualBasic.PowerPacks.LineShape
    Private WithEvents LineShape20 As Microsoft.VisualBasic.PowerPacks.LineShape
    Private WithEvents LineShape21 As Microsoft.VisualBasic.PowerPacks.LineShape

#End Region

#Region " Form Initialization "
    ''' <summary>
    ''' Sizes DendroData's arrays for the current row count and passes them, with the link type,
    ''' cutoff and distance direction, to DendrogramRenderer.ComputeClusterOrder.
    ''' </summary>
    Private Sub PrepareDendroData()

        ' Both row counts come from the same extents so the input and the data arrays agree on
        ' size.
        DendroInput.SPL.NumRows = _dendro.Extents.NumRows
        DendroData.NumRows = _dendro.Extents.NumRows

        DendroInput.SPL.Labels.LoadLabels()
        '
        '  INITIALIZE CLASS VARIABLES
        '
        ReDim DendroData.FF(0, 0)
        ' ReDim without Preserve discards previous contents; a bound of 0 leaves one element,
        ' resetting the clustering arrays before each computation.
        ReDim DendroData.Dist(0)

        ReDim DendroData.nClust(0)
        ReDim DendroData.ClustId(0)
        ReDim DendroData.Clusters(0)

        ' A bound of NumRows gives NumRows+1 elements, e.g. 10 rows gives indices 0 to 10, so
        ' indices 1 through NumRows are all valid.
        ReDim DendroData.RowNo(DendroData.NumRows)
        ReDim DendroData.RowInd(DendroData.NumRows)
        ReDim DendroData.RowLabIn(DendroData.NumRows)
        ReDim DendroData.RowLabOut(DendroData.NumRows)
        ReDim DendroData.D(DendroData.NumRows)

        DendrogramRenderer.ComputeClusterOrder(DendroData.NumRows, _dendro.Extents.LinkType, _dendro.Extents.Cutoff, _dendro.Dendro.DistanceDirection,
                                     DendroData.FF, DendroData.Dist, DendroData.nClust, DendroData.RowNo, DendroData.RowLabIn,
                                     DendroData.Clusters)


    End Sub

#End Region

#Region " Form Event Procedures "

    Private Sub HandleFormLoad(sender As Object, e As EventArgs) Handles MyBase.Load


        ' New String(16) {} has 17 elements, indices 0 to 16, each Nothing until set.
        _dendro.LegendBP.SegLabel = New String(16) {}

        ' Held at 1 for the whole load and set to 0 just before the final RunAnalysis.
        _dendroIndex3 = 1

        OnFormLoad()
        DendroInput.SPL.Formtype = FormType

        Cursor.Current = Cursors.WaitCursor

        tbLegend.Checked = GlobalSettings.ShowLegend

        ' The run button shows only when the project license equals Licensing.myLicense.Test.
        RunButton.Visible = GlobalSettings.CurrentProjectInfo.License = Licensing.myLicense.Test

        ChartHelpers.ApplyPictureDisplayMode(GlobalSettings.ShowLegend, picLegend, 0)

        CurveFitting.AddVideoMenuItems(TreePanel, RunButton, HelpMenuItem)

        Dim cbEdit, cbOption As CheckBoxNC

        ' Case 0 uses defaults, cases 1 and 2 load settings from InString; any other value skips
        ' every branch, leaving ButtonOrange01 visibility and ActionButton text as they were.
        Select Case DendroInput.SPL.GraphicsInitType
            Case 0
                _dendro.SetDefaults()
                PrepareDendroData()
                ButtonOrange01.Visible = True
                ActionButton.Text = LITERAL_35

            Case 1
                CurveFitting.UniqueNameCounter += 1
                cbEdit = AutoCheckBox
                cbEdit.Visible = True
                cbEdit.Checked = GlobalSettings.IsPrinting
                cbEdit.Text = GlobalSettings.LocalizedTextTwo
                ' Clearing the local only drops this reference; the check box stays on the form
                ' with the values just set.
                cbEdit = Nothing

                DendroInput.SPL.MetaFileName = CurveFitting.GenerateUniqueName(LITERAL_36)
                ' When InString equals LITERAL_37, defaults are serialized into it so the
                ' following LoadFields always has settings to parse.
                If DendroInput.InString = LITERAL_37 Then
                    _dendro.SetDefaults()
                    DendroInput.InString = _dendro.Serialize()
                End If
                _dendro.LoadFields(DendroInput.InString)

                PrepareDendroData()

                ButtonOrange01.Visible = True
                ActionButton.Text = LITERAL_35

            ' Unlike cases 0 and 1, this path does not call PrepareDendroData and hides
            ' ButtonOrange01.
            Case 2
                cbOption = AutoCheckBox
                cbOption.Visible = True
                cbOption.Checked = False
                cbOption.Text = GlobalSettings.LocalizedTextOne
                cbOption = Nothing

                DendroInput.SPL.MetaFileName = CurveFitting.GenerateUniqueName(LITERAL_41)

                If DendroInput.InString = LITERAL_37 Then
                    _dendro.SetDefaults()
                    DendroInput.InString = _dendro.Serialize()
                End If
                _dendro.LoadFields(DendroInput.InString)

                ButtonOrange01.Visible = False
                ActionButton.Text = LITERAL_43

        End Select


        AxisHelper.ApplyAxisLabels(_dendro.Axis, DendroInput.SPL.Labels)


        ' Must follow the Select, since it copies the visibility each case set on ButtonOrange01.
        TopHeadingLine.Visible = ButtonOrange01.Visible


        ApplyLabels()


        If Not _isInitialized Then

            ' First-load only: the designer splitter distance is scaled and stored in both index
            ' fields.
            _dendroIndex2 = ImageFactory.ScaleValue(MainSplitter.SplitterDistance)
            _dendroIndex1 = _dendroIndex2
            MainSplitter.SplitterDistance = _dendroIndex2
            MainSplitter.IsSplitterFixed = False

        End If

        _dendroName = LITERAL_39
        pSetUpTopLabels()

        pMoveTabDown()

        StyleMapper.AttachHoverHandlers(Me, StyleMapper.ControlPosition.Primary)


        CheckInitialized()

        SendPanelToBack()

        ImageFactory.ScaleForm(Me, True)

        InitializeDendroControls()

        BackColor = GlobalSettings.DefaultBorder.FormBackColor

        ImageFactory.FitFormToScreen(Me, 957, 790, 618, 790, ContentSplitter.SplitterDistance, CStr(ImageFactory.ScaleValue(404)))

        ' Still first-load only; this block overrides the splitter distance set above with the
        ' scaled value of 610.
        If Not _isInitialized Then

            _dendroIndex2 = ImageFactory.ScaleValue(610)
            _dendroIndex1 = _dendroIndex2

            MainSplitter.SplitterDistance = _dendroIndex2

            SideSplitter.SplitterDistance = ImageFactory.ScaleValue(117)

            MainSplitter.IsSplitterFixed = False
            SideSplitter.IsSplitterFixed = True
            ContentSplitter.IsSplitterFixed = False

            ContentSplitter.Panel1MinSize = GlobalSettings.DefaultUpdateCheckDays
            ContentSplitter.Panel2MinSize = 0

            If GlobalSettings.CurrentUserInfo.IsScaled Then

                ' Left and Width go through ScaleValue while Top and Height go through
                ' ImageFactory.Get, with the top shifted down by one pixel.
                RectangleBorder.Location = New Point(ImageFactory.ScaleValue(RectangleBorder.Left), ImageFactory.Get(RectangleBorder.Top) + 1)
                RectangleBorder.Size = New Size(ImageFactory.ScaleValue(RectangleBorder.Width), ImageFactory.Get(RectangleBorder.Height))


                ' lift ShapeContainers to the top
                ImageFactory.Event2Form(Me, ComboBoxNc7.Height + 2)


                ImageFactory.MoveShapeContainerToTop(OuterShapeContainer)
                ImageFactory.MoveShapeContainerToTop(ShapeContainer3)
                ImageFactory.MoveShapeContainerToTop(InnerShapeContainer)
                ImageFactory.MoveShapeContainerToTop(ShapeGroupBack)


            End If

        End If

        ' Set only after all layout so the resize and numeric handlers cannot start an analysis
        ' mid-load, and so later loads skip the one-time splitter setup.
        _isInitialized = True

        _dendroIndex3 = 0
        RunAnalysis()

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub SendPanelToBack()

        ButtonOrange03.SendToBack()

    End Sub

    Private Sub ReservedHook()

    End Sub

    ''' <summary>
    ''' Has no Handles clause here; when raised, it recomputes only after Load has completed.
    ''' </summary>
    Private Sub DendroFrm_Resize(sender As Object, e As EventArgs)

        If _isInitialized Then
            RunAnalysis()
        End If

    End Sub

    ''' <summary>
    ''' CType throws if the sender is not a NumericUpDown; changes before initialization are
    ''' ignored.
    ''' </summary>
    Private Sub OnNumericValueChanged(sender As Object, e As EventArgs)

        If _isInitialized Then
            Dim ctlName As String = CType(sender, NumericUpDown).Name
            RunAnalysis()
        End If

    End Sub


#End Region

End Class
End Namespace
