''' <summary>
''' Plotting, zooming, re-centring, colours, options, window size, About and Print's capture,
''' through the main window's buttons and menus. The plot's bitmap holds the curves in the pen's
''' colour and the axes in the axis colour; its background is the picture box's colour.
''' </summary>
Public Class PlotTests

    ''' <summary>
    ''' Returns the bitmap shown in the plot picture box. The pixel counts below read it after each
    ''' redraw.
    ''' </summary>
    Private Shared Function Plot(ByVal form As frmImplicit) As Image
        Return Field(Of PictureBox)(form, "pboPlot").Image
    End Function

    ''' <summary>
    ''' Joins the four limit boxes in the order x min, x max, y min, y max, so the default window
    ''' reads "-10 10 -10 10".
    ''' </summary>
    Private Shared Function Limits(ByVal form As frmImplicit) As String
        Return String.Join(" ", {"txtXmin", "txtXmax", "txtYmin", "txtYmax"}.Select(Function(name) Field(Of TextBox)(form, name).Text))
    End Function

    ''' <summary>
    ''' Builds a dialog answer that puts the given colour into the form's own colour dialog and then
    ''' presses OK, so the chosen colour is in place when the dialog closes.
    ''' </summary>
    Private Shared Function ChooseColor(ByVal form As frmImplicit, ByVal color As Color) As Action(Of Form)
        Return Sub(dialog)
                   Field(Of ColorDialog)(form, "ColorDialog1").Color = color
                   Press("OK")(dialog)
               End Sub
    End Function

    ''' <summary>
    ''' Select to Plot only prepares the plot group: its title, the default limits, level 0 and the
    ''' black axes. No red curve appears until Select and Plot is clicked.
    ''' </summary>
    <Fact>
    Public Sub SelectToPlotDrawsAxesAndSelectAndPlotAlsoTheCurve()
        Ui.Run(Sub(form)
                   NewFunction(form, "x+y", "a line")
                   Field(Of ListBox)(form, "lstFunctions").SelectedIndex = 0
                   Field(Of Button)(form, "btnSelectToPlot").PerformClick()
                   Assert.Equal(" Function: x+y = c. Comment: a line", Field(Of GroupBox)(form, "grpPlot").Text)
                   Assert.Equal("-10 10 -10 10", Limits(form))
                   Assert.Equal("0", Field(Of TextBox)(form, "txtC").Text)
                   Assert.True(Pixels(Plot(form), Color.Black) > 0)
                   Assert.Equal(0, Pixels(Plot(form), Color.Red))
                   SelectAndPlot(form)
                   Assert.True(Pixels(Plot(form), Color.Red) > 0)
               End Sub)
    End Sub

    <Fact>
    Public Sub PlotAddsTheIncrementInTheNextColourAcceptRedrawsAndClearLeavesTheAxes()
        Ui.Run(Sub(form)
                   NewFunction(form, "x^2+y^2")
                   SelectAndPlot(form)
                   ' With an increment of 16, Plot raises the level from 0 to 16 and lists both
                   ' levels. The new curve is drawn in dark green, the colour that follows red.
                   Field(Of TextBox)(form, "txtIncC").Text = "16"
                   Field(Of Button)(form, "btnPlot").PerformClick()
                   Assert.Equal("16", Field(Of TextBox)(form, "txtC").Text)
                   Assert.Equal("0, 16, ", Field(Of RichTextBox)(form, "rtbColor").Text)
                   Assert.True(Pixels(Plot(form), Color.DarkGreen) > 0)
                   ' Accept keeps only the current level, here 16, and its curve stays drawn.
                   Field(Of Button)(form, "btnAccept").PerformClick()
                   Assert.Equal("16", Field(Of TextBox)(form, "txtC").Text)
                   Assert.Equal("16, ", Field(Of RichTextBox)(form, "rtbColor").Text)
                   Assert.True(Pixels(Plot(form), Color.DarkGreen) > 0)
                   ' Clear takes away every curve but leaves the black axes.
                   Field(Of Button)(form, "btnClear").PerformClick()
                   Assert.Equal(0, Pixels(Plot(form), Color.DarkGreen))
                   Assert.True(Pixels(Plot(form), Color.Black) > 0)
               End Sub)
    End Sub

    <Fact>
    Public Sub ZoomHalvesOrDoublesTheLimitsAndUndoRestoresThem()
        Ui.Run(Sub(form)
                   NewFunction(form, "x^2+y^2")
                   SelectAndPlot(form)
                   ' Zooming in halves each range about its centre, so -10..10 becomes -5..5.
                   ' Zooming out doubles it back to -10..10.
                   Field(Of Button)(form, "btnZoomIn").PerformClick()
                   Assert.Equal("-5 5 -5 5", Limits(form))
                   Field(Of Button)(form, "btnZoomOut").PerformClick()
                   Assert.Equal("-10 10 -10 10", Limits(form))
                   ' The second zoom choice changes only the x limits, as "-5 5 -10 10" shows.
                   ' Undo then brings back the limits from before that zoom.
                   Field(Of ComboBox)(form, "cboZoom").SelectedIndex = 1
                   Field(Of Button)(form, "btnZoomIn").PerformClick()
                   Assert.Equal("-5 5 -10 10", Limits(form))
                   Field(Of Button)(form, "btnUndo").PerformClick()
                   Assert.Equal("-10 10 -10 10", Limits(form))
                   ' With an x range of about two million and a y range of one millionth, both
                   ' zoom directions are refused. The two queued OK answers close the two
                   ' messages, which are checked in order.
                   Field(Of TextBox)(form, "txtXmax").Text = "2000000"
                   Field(Of TextBox)(form, "txtYmin").Text = "1"
                   Field(Of TextBox)(form, "txtYmax").Text = "1.000001"
                   Expect(Press("OK"), Press("OK"))
                   Field(Of Button)(form, "btnZoomOut").PerformClick()
                   Field(Of Button)(form, "btnZoomIn").PerformClick()
                   Assert.Equal({"Cannot zoom out any more.", "Cannot zoom in any more."}, Messages)
               End Sub)
    End Sub

    <Fact>
    Public Sub CoordinatesShowUnderTheMouseAndAClickRecentres()
        Ui.Run(Sub(form)
                   NewFunction(form, "x^2+y^2")
                   SelectAndPlot(form)
                   Dim box As PictureBox = Field(Of PictureBox)(form, "pboPlot")
                   ' Mouse position (0, 0) is the top-left pixel, which maps to (x min, y max) =
                   ' (-10, 10).
                   CallMethod(box, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 0, 0, 0))
                   Assert.Equal("(-10.0, 10.0)" & vbCr & "Click to make this point the center of the screen.", Field(Of ToolTip)(form, "_pboPlotToolTip").GetToolTip(box))
                   ' A left click there makes that point the centre and keeps each range at 20. So
                   ' x becomes -10 ± 10 = -20..0, and y becomes 10 ± 10 = 0..20.
                   CallMethod(box, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
                   Assert.Equal("-20 0 0 20", Limits(form))
                   Field(Of Button)(form, "btnUndo").PerformClick()
                   Assert.Equal("-10 10 -10 10", Limits(form))
                   ' When the x minimum cannot be read as a number, the tooltip is left empty
                   ' instead of showing coordinates.
                   Field(Of TextBox)(form, "txtXmin").Text = "."
                   CallMethod(box, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 0, 0, 0))
                   Assert.Equal("", Field(Of ToolTip)(form, "_pboPlotToolTip").GetToolTip(box))
               End Sub)
    End Sub

    <Fact>
    Public Sub ACellWithCornersOnTheLevelDotsItsBottomEdgeCrossingInsideTheCell()
        Ui.Run(Sub(form)
                   Field(Of TextBox)(form, "txtC").Text = "0"
                   ' The corner values as they lie on the cell (10, 10)-(30, 30): top row, then bottom row.
                   For Each corners As Double(,) In {New Double(,) {{0, 0}, {1, -1}}, New Double(,) {{0, 1}, {1, -1}}}
                       Dim cell As New Bitmap(40, 40)
                       Using g As Graphics = Graphics.FromImage(cell)
                           CallMethod(form, "graph_iifntn", g, corners, 1, 1, 1, 20, 10, 30, 10, 30)
                       End Using
                       ' The 3 by 3 square starting at (19, 29) surrounds (20, 30). That point is
                       ' the middle of the bottom edge, which runs from x 10 to 30 at y 30, where
                       ' the values 1 and -1 average to the level 0.
                       Assert.True(Pixels(cell, Color.Red, New Rectangle(19, 29, 3, 3)) > 0)
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub ChosenColoursRedrawThePlotAndRestoreDefaultBringsThemBack()
        Ui.Run(Sub(form)
                   NewFunction(form, "x+y")
                   SelectAndPlot(form)
                   ' The three answers go to the three colour dialogs in the order the menus below
                   ' open them: background blue, plot green, axis yellow.
                   Expect(ChooseColor(form, Color.Blue), ChooseColor(form, Color.Green), ChooseColor(form, Color.Yellow))
                   Field(Of MenuItem)(form, "mnuBackgroundColor").PerformClick()
                   Field(Of MenuItem)(form, "mnuPlotColor").PerformClick()
                   Field(Of MenuItem)(form, "mnuAxisColor").PerformClick()
                   Assert.Equal(Color.Blue, Field(Of PictureBox)(form, "pboPlot").BackColor)
                   Assert.True(Pixels(Plot(form), Color.Green) > 0)
                   Assert.True(Pixels(Plot(form), Color.Yellow) > 0)
                   ' Choosing a plot colour turns on single colour. A later level is therefore
                   ' drawn in green as well, and neither red nor dark green appears.
                   Assert.True(Field(Of CheckBox)(form, "chkSingleColor").Checked)
                   Field(Of TextBox)(form, "txtIncC").Text = "1"
                   Field(Of Button)(form, "btnPlot").PerformClick()
                   Assert.Equal(0, Pixels(Plot(form), Color.Red))
                   Assert.Equal(0, Pixels(Plot(form), Color.DarkGreen))
                   ' Restoring the defaults brings back the light yellow background, red curves
                   ' and black axes, and redraws the plot with them.
                   Field(Of MenuItem)(form, "mnuRestoreDefaultValues").PerformClick()
                   Assert.Equal(Color.LightYellow, Field(Of PictureBox)(form, "pboPlot").BackColor)
                   Assert.True(Pixels(Plot(form), Color.Red) > 0)
                   Assert.True(Pixels(Plot(form), Color.Black) > 0)
               End Sub)
    End Sub

    <Fact>
    Public Sub OptionsFileHoldsTheThreeColoursAndOpensThemAgain()
        ' TempPath supplies a path in a folder with no dots and deletes any file already at that
        ' path.
        Dim path As String = TempPath("colours.opt")
        Ui.Run(Sub(form)
                   Expect(FileName(path))
                   Field(Of MenuItem)(form, "mnuSaveOptions").PerformClick()
                   Dim bytes As Byte() = IO.File.ReadAllBytes(path)
                   ' The options file is exactly three 4-byte ARGB integers: the plot colour at
                   ' offset 0, the background at 4 and the axis at 8. Here these are red, light
                   ' yellow and black.
                   Assert.Equal(12, bytes.Length)
                   Assert.Equal({Color.Red.ToArgb(), Color.LightYellow.ToArgb(), Color.Black.ToArgb()}, {0, 4, 8}.Select(Function(i) BitConverter.ToInt32(bytes, i)))
                   ' The first answer picks blue for the background, and the second gives the same
                   ' path to the open dialog. Reading the file back must therefore undo the blue.
                   Expect(ChooseColor(form, Color.Blue), FileName(path))
                   Field(Of MenuItem)(form, "mnuBackgroundColor").PerformClick()
                   Field(Of MenuItem)(form, "mnuOpenOptions").PerformClick()
                   Assert.Equal(Color.LightYellow.ToArgb(), Field(Of PictureBox)(form, "pboPlot").BackColor.ToArgb())
               End Sub)
    End Sub

    <Fact>
    Public Sub TooltipsHideAndComeBackAndTheWindowSizeIsRestored()
        Ui.Run(Sub(form)
                   NewFunction(form, "x+y")
                   SelectAndPlot(form)
                   Dim tips As ToolTip = Field(Of ToolTip)(form, "ToolTip2")
                   Dim plotButton As Button = Field(Of Button)(form, "btnPlot")
                   ' The menu item toggles. The first click empties the Plot button's tooltip, and
                   ' the second brings its text back.
                   Field(Of MenuItem)(form, "mnuHideTooltips").PerformClick()
                   Assert.Equal("", tips.GetToolTip(plotButton))
                   Field(Of MenuItem)(form, "mnuHideTooltips").PerformClick()
                   Assert.Equal("Plots the selected function.", tips.GetToolTip(plotButton))
                   ' A client size other than the default turns Print off while the curve stays
                   ' drawn. The default size, 792 by 520, turns Print on again.
                   form.ClientSize = New Size(900, 600)
                   Assert.False(Field(Of Button)(form, "btnPrint").Enabled)
                   Assert.True(Pixels(Plot(form), Color.Red) > 0)
                   Field(Of MenuItem)(form, "mnuRestoreDefaultWindowSize").PerformClick()
                   Assert.Equal(New Size(792, 520), form.ClientSize)
                   Assert.True(Field(Of Button)(form, "btnPrint").Enabled)
               End Sub)
    End Sub

    <Fact>
    Public Sub AboutShowsTitleCopyrightVersionDateAndIcon()
        Ui.Run(Sub(form)
                   ' The answer is queued before the menu click because the About box is modal.
                   ' Pressing Escape (character 27) closes the box, so the click can return.
                   Expect(Sub(about)
                              Assert.Equal(" About Implicit", about.Text)
                              Assert.Equal("Implicit", Field(Of Label)(about, "lblTitle").Text)
                              Dim lines As String = Field(Of Label)(about, "lblCopyright").Text
                              Assert.StartsWith("Copyright © 1990-2005", lines)
                              Assert.EndsWith(vbCrLf & vbCrLf & "Version 1.09" & vbCrLf & "April 23, 2005", lines)
                              Assert.NotNull(Field(Of PictureBox)(about, "picIcon").Image)
                              CallMethod(about, "OnKeyPress", New KeyPressEventArgs(ChrW(27)))
                          End Sub)
                   Field(Of MenuItem)(form, "mnuHelpAbout").PerformClick()
               End Sub)
    End Sub

    <Fact>
    Public Sub PrintCapturesThePlotGroupWithTheCurve()
        Ui.Run(Sub(form)
                   NewFunction(form, "x+y")
                   SelectAndPlot(form)
                   ' About 300 ms of pumped messages let the window paint before the capture, so
                   ' the captured group shows the curve.
                   For i As Integer = 1 To 10
                       Application.DoEvents()
                       Threading.Thread.Sleep(30)
                   Next
                   Dim group As GroupBox = Field(Of GroupBox)(form, "grpPlot")
                   Dim box As PictureBox = Field(Of PictureBox)(form, "pboPlot")
                   Dim capture As Bitmap = CType(CallMethod(form, "copyRect", group, New RectangleF(0, 0, group.Width, group.Height)), Bitmap)
                   ' The picture box's top-left corner is mapped from screen to group coordinates,
                   ' so the search covers only the plot area inside the capture.
                   Dim plotArea As New Rectangle(group.PointToClient(box.PointToScreen(Point.Empty)), box.Size)
                   Assert.True(Pixels(capture, Color.Red, plotArea) > 0)
               End Sub)
    End Sub
End Class
