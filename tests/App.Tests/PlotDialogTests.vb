''' <summary>
''' The scatter-plot dialog, made the way the program makes it (AppHost.Forms, My.Forms), holds its
''' frame shapes in a ShapeContainer on the dialog that paints them, and its line-width spin box keeps
''' a value handed to it within the box's bounds, as BindSpinBox hands it stored settings.
''' </summary>
Public Class PlotDialogTests

    <Fact>
    Public Sub ScatterPlotDialogPaintsItsFrameShapeAndItsLineWidthBoxStaysInBounds()
        Dim dialog As ZENDEZO.ScatterPlotFrm1 = AppHost.Forms.GetScatterPlotFrm1()
        Try
            Dim frame As Microsoft.VisualBasic.PowerPacks.RectangleShape = dialog.PlotAreaShape
            Dim holder As Microsoft.VisualBasic.PowerPacks.ShapeContainer = frame.Parent
            Assert.Same(dialog, holder.Parent)
            Assert.Equal(2, holder.Shapes.Count)

            ' The frame keeps its designer bounds (0, 0, 75, 23); its 1-pixel border runs inside
            ' them: rows y = 0 and y = 22 for x = 0..74, columns x = 0 and x = 74. So (37, 0),
            ' (37, 22), (0, 11) and (74, 11) are border colour; (37, 11) inside and (100, 11)
            ' beyond it show the background.
            Dim border As System.Drawing.Color = frame.BorderColor
            Using bmp As New System.Drawing.Bitmap(holder.Width, holder.Height)
                holder.DrawToBitmap(bmp, New System.Drawing.Rectangle(0, 0, holder.Width, holder.Height))
                For Each p As System.Drawing.Point In {New System.Drawing.Point(37, 0), New System.Drawing.Point(37, 22),
                                                      New System.Drawing.Point(0, 11), New System.Drawing.Point(74, 11)}
                    Assert.Equal(border.ToArgb(), bmp.GetPixel(p.X, p.Y).ToArgb())
                Next
                Assert.NotEqual(border.ToArgb(), bmp.GetPixel(37, 11).ToArgb())
                Assert.NotEqual(border.ToArgb(), bmp.GetPixel(100, 11).ToArgb())
            End Using

            ' The box's bounds are 0..100: 250 comes back as 100, -4 as 0, and 3 stays 3.
            Dim lineWidth As RenlevoControls.SpinBoxNC = dialog.LineWidthSpinBox
            lineWidth.Value = 250
            Assert.Equal(100D, lineWidth.Value)
            lineWidth.Value = -4
            Assert.Equal(0D, lineWidth.Value)
            lineWidth.Value = 3
            Assert.Equal(3D, lineWidth.Value)
        Finally
            dialog.Dispose()
        End Try
    End Sub

End Class
