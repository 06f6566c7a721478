Namespace ZENDEZO
Partial Public NotInheritable Class OutputFrm
    Inherits System.Windows.Forms.Form

    Friend Sub New(ByVal kind As Reporting.ImageFactory.OutputKind, ByVal pageNumber As Integer)
        RecentList = New System.Windows.Forms.ContextMenuStrip()
        FavoritesList = New System.Windows.Forms.ContextMenuStrip()
        CurrentsList = New System.Windows.Forms.ContextMenuStrip()
        _outputFileHandler = New OutputFileHandler(Me)
        _outputIndex = 60
        _embedderUtilities = New EmbedderUtilities_PN()
        NodeBackColor = System.Drawing.Color.LightGray
        StopWatch = New System.Diagnostics.Stopwatch()
        _cellSuffix = Reporting.StringTable.ReadString(280209)
        InitializeComponent()
        _outputFileHandler.RecentFilesMenuItem = OutputMenuItem
        _currentPageNumber = pageNumber
        textControl1.RulerBar = Ruler
        RecentList.Font = MenuItemFour2.Font
        FavoritesList.Font = MenuItemFour2.Font
        _currentMode = kind
        ApplyKindTitleAndIcon()
        ShowInTaskbar = True
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (_components Is Nothing) Then
                _components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private WithEvents MainMenu As System.Windows.Forms.MenuStrip
    Private WithEvents RecentFilesMenu As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents OpenRecentItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents FavoritesItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents CurrentsItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents FirstSeparator As System.Windows.Forms.ToolStripSeparator
    Private WithEvents SaveItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents PrintItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ExportItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents SecondSeparator As System.Windows.Forms.ToolStripSeparator
    Private WithEvents ViewMenu As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ZoomInItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ZoomOutItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ThirdSeparator As System.Windows.Forms.ToolStripSeparator
    Private WithEvents FitWidthItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents FitPageItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ActualSizeItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents FourthSeparator As System.Windows.Forms.ToolStripSeparator
    Private WithEvents HelpItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents AboutItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents FifthSeparator As System.Windows.Forms.ToolStripSeparator
    Private WithEvents ExitItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents UndoItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents EditMenu As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents CopyItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents PasteItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents SixthSeparator As System.Windows.Forms.ToolStripSeparator
    Private WithEvents SelectAllItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents FindItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents SeventhSeparator As System.Windows.Forms.ToolStripSeparator
    Private WithEvents ToolsMenu As System.Windows.Forms.ToolStripMenuItem

End Class
End Namespace
