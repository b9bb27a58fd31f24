' Draws the plot of an implicit equation f(x, y) = C into a shared bitmap. The limit boxes become
' a world-to-pixel matrix for the axes. The equation is sampled on a grid, and each grid cell is
' classified by how its four corner values compare with C. Plot fills zipmatrix column by column
' and passes each finished cell to graph_iifntn. graph_ifntn shows that per-cell classification
' for corner values held in two vectors. mPbmp is replaced by resizing and ClearGraphics and drawn
' into by Plot, and mintXMAX and mintYMAX must match the picture box size before the sampling
' loops run.
#Region "Imports"
Imports System.Drawing.Drawing2D
#End Region
Partial Public Class frmImplicit
    Inherits System.Windows.Forms.Form
#Region "Methods"
    ''' <summary>
    ''' Empties the tooltip text of each listed control, which stops that control from showing a
    ''' tip; controls not listed keep theirs.
    ''' </summary>
    Private Sub HideTooltips()
        ToolTip2.SetToolTip(btnSelectAndPlot, "")
        ToolTip2.SetToolTip(btnSelectToPlot, "")
        ToolTip2.SetToolTip(btnEdit, "")
        ToolTip2.SetToolTip(btnDelete, "")
        ToolTip2.SetToolTip(Label7, "")
        ToolTip2.SetToolTip(txtIncC, "")
        ToolTip2.SetToolTip(Label5, "")
        ToolTip2.SetToolTip(txtC, "")
        ToolTip2.SetToolTip(Label9, "")
        ToolTip2.SetToolTip(cboZoom, "")
        ToolTip2.SetToolTip(btnUndo, "")
        ToolTip2.SetToolTip(btnZoomOut, "")
        ToolTip2.SetToolTip(btnZoomIn, "")
        ToolTip2.SetToolTip(Label1, "")
        ToolTip2.SetToolTip(Label6, "")
        ToolTip2.SetToolTip(cboDecimals, "")
        ToolTip2.SetToolTip(btnPlot, "")
        ToolTip2.SetToolTip(btnAccept, "")
        ToolTip2.SetToolTip(btnClear, "")
    End Sub
    ''' <summary>
    ''' The decimals choice only affects the coordinate tooltip, so it is enabled exactly while
    ''' coordinates are shown.
    ''' </summary>
    Private Sub chkCoordinates_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCoordinates.CheckedChanged
        If chkCoordinates.Checked Then
            cboDecimals.Enabled = True
        Else
            cboDecimals.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Starts a blank bitmap the size of the picture box and gives it to both the box and mPbmp, so
    ''' Plot's later drawing appears on screen. It also empties the colored list of C values in
    ''' rtbColor. A zero width or height returns early because a Bitmap cannot have a zero
    ''' dimension.
    ''' </summary>
    Private Sub ClearGraphics()
        If pboPlot.Width * pboPlot.Height = 0 Then Exit Sub
        Dim newImageOnPictureBox1 As New Bitmap(pboPlot.Width, pboPlot.Height)
        pboPlot.Image = newImageOnPictureBox1
        mPbmp = newImageOnPictureBox1
        rtbColor.Clear()
    End Sub
    Private Sub pboPlot_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
                        Handles pboPlot.MouseMove
        Dim xval As Single
        Dim yval As Single
        Dim xstr As String
        Dim ystr As String
        If chkCoordinates.Checked And IsNumeric(txtXmin.Text) And IsNumeric(txtXmax.Text) And IsNumeric(txtYmin.Text) And IsNumeric(txtYmax.Text) Then
            ' Maps pixels to world coordinates, with y inverted. For example, with both axes from
            ' -5 to 5 in a 400 x 400 box, the pixel (100, 100) shows (-2.5, 2.5). While a limit
            ' box holds no number, such as "." being typed, no coordinates are shown.
            xval = CType((CType(txtXmax.Text, Double) - CType(txtXmin.Text, Double)) * e.X / pboPlot.Width + CType(txtXmin.Text, Double), Decimal)
            yval = CType(-(CType(txtYmax.Text, Double) - CType(txtYmin.Text, Double)) * e.Y / pboPlot.Height + CType(txtYmax.Text, Double), Decimal)
            ' FormatNumber rounds to the digit count chosen in cboDecimals; leading zero, negative
            ' parentheses and digit grouping follow the system defaults.
            xstr = FormatNumber(xval, CInt(cboDecimals.Text), TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
            ystr = FormatNumber(yval, CInt(cboDecimals.Text), TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
            _pboPlotToolTip.SetToolTip(pboPlot, "(" & xstr & ", " & ystr & ")" _
                & Microsoft.VisualBasic.vbCr & "Click to make this point the center of the screen.")
        Else
            ' Empty text hides the coordinate tip while coordinates are off or any limit box is
            ' not numeric.
            _pboPlotToolTip.SetToolTip(pboPlot, "")
        End If
    End Sub
    Private Sub frmImplicit_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

    End Sub
    ''' <summary>
    ''' A resize needs a new bitmap of the new size and new grid point counts before the plot is
    ''' redrawn; a zero-sized picture box, as when minimized, is skipped because no bitmap can be
    ''' made for it.
    ''' </summary>
    Private Sub FormResize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        If pboPlot.Width * pboPlot.Height = 0 Then Exit Sub
        mPbmp = New Bitmap(pboPlot.Width, pboPlot.Height)
        ' Grid points across are a multiple of STEPMAX plus one, so Plot's loops, which step by
        ' STEPMAX from 0 to mintXMAX - 1, end exactly on the last point. For example, if STEPMAX
        ' were 4 and DL_WIDTH 2, a 400 pixel width gives CInt(400 / 8) = 50 and 4 * 50 + 1 = 201
        ' points. CInt rounds to nearest, halves to even.
        mintXMAX = STEPMAX * CInt((pboPlot.Width) / (DL_WIDTH * STEPMAX)) + 1
        mintYMAX = STEPMAX * CInt((pboPlot.Height) / (DL_WIDTH * STEPMAX)) + 1
        If txtIncC.Text.Length <> 0 Then
            CheckIncC()
        End If
        ' Restoring the default size is offered only when the window is not maximized.
        If Me.WindowState = FormWindowState.Maximized Then
            Me.mnuRestoreDefaultWindowSize.Enabled = False
        Else
            Me.mnuRestoreDefaultWindowSize.Enabled = True
        End If
        ' Printing is offered only at a client area of exactly 792 by 520; any other size,
        ' maximized included, disables it.
        If Me.ClientRectangle.Width <> 792 Or Me.ClientRectangle.Height <> 520 Then
            Me.btnPrint.Enabled = False
        Else
            Me.btnPrint.Enabled = True
        End If
        mColor = -1
        ' The new bitmap starts blank, so the plot is redrawn into it, subject to the mblnRepaint
        ' check in RefreshPlot.
        RefreshPlot(True)
    End Sub
    ''' <summary>
    ''' Moves the mouse pointer to the middle of target. The half sizes are converted to whole
    ''' pixels, and PointToScreen turns the client point into screen coordinates.
    ''' </summary>
    Private Sub MoveCursorToControl(ByVal target As Control)
        Dim pt As Point
        pt = New Point((target.Width * 0.5), (target.Height * 0.5))
        Cursor.Position = target.PointToScreen(pt)
    End Sub
    Private Sub pboPlot_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pboPlot.DoubleClick

    End Sub

    ''' <summary>
    ''' While mblnRepaint is False the call does nothing and RefreshScreen is not reached.
    ''' </summary>
    Private Sub RefreshPlot(ByVal blnPlot As Boolean)
        If mblnRepaint = False Then Exit Sub
        RefreshScreen(blnPlot)
    End Sub
    ''' <summary>
    ''' Draws both axes and, when blnPlotFunction is True, the level curve where the equation equals
    ''' the C box. A grid of sample values is built in zipmatrix, with u for the row counted down
    ''' from the top and i for the column. Each cell between the previous and current row and column
    ''' is drawn as soon as its last corner is known.
    ''' </summary>
    Private Sub Plot(ByVal blnPlotFunction As Boolean)
        Dim stepSize As Integer
        Dim dblY As Double
        Dim strFunction As String
        Dim dblX As Double
        Dim mypath As New GraphicsPath
        Dim dblXstep As Double
        Dim dblYstep As Double
        Dim xlow As Single
        Dim xhigh As Single
        Dim ylow As Single
        Dim yhigh As Single
        Dim xyrange As strXYRange
        Dim g As Graphics
        Dim zipmatrix(,) As Double
        Dim ydash As New GraphicsPath
        Dim x0 As Integer
        Dim gridCoarse As Integer
        ' With no grid points there is nothing to sample. Limits rejected by CheckLimits also stop
        ' the method before anything is drawn.
        If mintXMAX < 1 Then Exit Sub
        If CheckLimits(txtXmin, txtXmax, txtYmin, txtYmax) = False Then
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor
        pboPlot.Image = mPbmp
        g = Graphics.FromImage(mPbmp)
        g.SmoothingMode = SmoothingMode.HighQuality
        ' The limit texts are normalized first and then read back as Single, so the boxes show the
        ' same values that the drawing uses.
        txtXmin.Text = StripTrailingZeros(txtXmin.Text)
        txtXmax.Text = StripTrailingZeros(txtXmax.Text)
        txtYmin.Text = StripTrailingZeros(txtYmin.Text)
        txtYmax.Text = StripTrailingZeros(txtYmax.Text)
        ylow = txtYmin.Text
        yhigh = txtYmax.Text
        xlow = txtXmin.Text
        xhigh = txtXmax.Text
        xyrange.x1 = xlow
        xyrange.x2 = xhigh
        xyrange.y1 = ylow
        xyrange.y2 = yhigh
        stepSize = STEPMAX
        ' World distance covered by one loop step of stepSize grid points. For example, x from -5
        ' to 5 with stepSize 4 and mintXMAX 201 gives 10 * 4 / 200 = 0.2.
        dblXstep = (Math.Abs(xyrange.x2 - xyrange.x1) * stepSize) / (mintXMAX - 1)
        dblYstep = (Math.Abs(xyrange.y2 - xyrange.y1) * stepSize) / (mintYMAX - 1)
        ' Translate is prepended to Scale, so a point is shifted by (-xlow, -yhigh) before
        ' scaling. The negative y scale flips the axis, so yhigh maps to pixel row 0 and ylow to
        ' Height - 2. For example, x from -5 to 5 in a 402 pixel box scales by 40, so x = 0 lands
        ' at pixel 200.
        World = New Matrix
        World.Scale((pboPlot.Width - 2) / (xhigh - xlow), -(pboPlot.Height - 2) / (yhigh - ylow))
        World.Translate(-xlow, -yhigh)
        ' The axes are the lines y = 0 and x = 0 built in world coordinates and then transformed;
        ' when zero lies outside a range, that axis falls outside the bitmap.
        mypath.AddLine(New PointF(xlow, 0), New PointF(xhigh, 0))
        ydash.AddLine(New PointF(0, yhigh), New PointF(0, ylow))
        mypath.Transform(World)
        g.DrawPath(mPenAxis, mypath)
        ydash.Transform(World)
        g.DrawPath(mPenAxis, ydash)
        ' When blnPlotFunction is False, only the axes are drawn.
        If blnPlotFunction Then
            ' An equation that cannot be set shows its error and stops before any sampling, with
            ' the graphics released.
            If mEquation.SetEquation(mstrFunctionName) = False Then
                MsgBox(mEquation.GetErrorMessage)
                g.Dispose()
                Exit Sub
            End If
            ' A nonzero increment advances C before every plot, so repeated plots draw successive
            ' level curves. For example, C 1 with increment 0.5 plots C = 1.5 next.
            If CType(txtIncC.Text, Double) <> 0 Then
                txtC.Text = (CType(txtC.Text, Double) + CType(txtIncC.Text, Double)).ToString
            End If
            mEquation.SetVariable("x", xyrange.x1)
            mEquation.SetVariable("y", xyrange.y2)
            strFunction = mEquation.EvaluateEquation().ToString
            mintXMAX = STEPMAX * CInt((pboPlot.Width) / (DL_WIDTH * STEPMAX)) + 1
            mintYMAX = STEPMAX * CInt((pboPlot.Height) / (DL_WIDTH * STEPMAX)) + 1
            ' The grid array is sized from the primary screen's working area rather than the
            ' picture box.
            ReDim zipmatrix(Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
            ' Results are matched by their text. NaN and positive infinity are stored as
            ' MAX_DOUBLE and negative infinity as -MAX_DOUBLE, values that graph_ifntn treats as
            ' flat corners.
            Select Case strFunction
                Case Double.NaN.ToString
                    zipmatrix(0, 0) = MAX_DOUBLE
                Case Double.PositiveInfinity.ToString
                    zipmatrix(0, 0) = MAX_DOUBLE
                Case Double.NegativeInfinity.ToString
                    zipmatrix(0, 0) = -MAX_DOUBLE
                Case Else
                    zipmatrix(0, 0) = CType(strFunction, Double)
            End Select
            Dim x1 As Integer
            Dim x2 As Integer
            Dim y1 As Integer
            Dim y2 As Integer
            dblX = xyrange.x1
            x0 = 0
            gridCoarse = stepSize * DL_WIDTH
            ' SelectColor is called until it returns True; the pen color it leaves in mPen then
            ' labels this curve's C value in rtbColor.
            While SelectColor() = False
            End While
            ' Writing to rtbColor takes the focus, so the previously active control is saved here
            ' and focused again afterward.
            Dim ctrl As Control = Me.ActiveControl
            With rtbColor
                .Focus()
                .SelectionColor = mPen.Color
                .AppendText(txtC.Text & ", ")
                .ScrollToCaret()
            End With
            ctrl.Focus()
            ' Each pass is one grid column. dblY restarts at the top limit yhigh because rows are
            ' visited top to bottom.
            For i As Integer = 0 To mintXMAX - 1 Step stepSize
                dblY = xyrange.y2
                ' x1 is the pixel column of the current grid column and x2 that of the previous
                ' one, DL_WIDTH * stepSize pixels to the left.
                x1 = x0 + (DL_WIDTH * i)
                x2 = x1 - (DL_WIDTH * stepSize)
                For u As Integer = 0 To mintYMAX - 1 Step stepSize
                    mEquation.SetVariable("x", dblX)
                    mEquation.SetVariable("y", dblY)
                    ' The equation is evaluated at the current world point and stored at row u,
                    ' column i.
                    strFunction = mEquation.EvaluateEquation().ToString
                    Select Case strFunction
                        Case Double.NaN.ToString
                            zipmatrix(u, i) = MAX_DOUBLE
                        Case Double.PositiveInfinity.ToString
                            zipmatrix(u, i) = MAX_DOUBLE
                        Case Double.NegativeInfinity.ToString
                            zipmatrix(u, i) = -MAX_DOUBLE
                        Case Else
                            zipmatrix(u, i) = CType(strFunction, Double)
                    End Select
                    ' A cell is complete only once its lower-right corner is sampled, so the first
                    ' row and first column draw nothing. The y pixel rows are scaled by ASPECT,
                    ' with y2 one step above y1.
                    If (i <> 0) And (u <> 0) Then
                        y1 = 0 + (DL_WIDTH * u) * ASPECT
                        y2 = y1 - CInt((DL_WIDTH * stepSize) * ASPECT)
                        graph_iifntn(g, zipmatrix, u, i, stepSize, gridCoarse, x2, x1, y2, y1)
                    End If
                    ' World y falls as u rises, matching pixel rows that grow downward.
                    dblY = dblY - dblYstep
                Next u
                dblX = dblX + dblXstep
            Next i
        End If
        ' The Graphics object is released because it holds the bitmap mPbmp open for drawing.
        g.Dispose()
        Cursor.Current = Cursors.Arrow
    End Sub
    ''' <summary>
    ''' Classifies one grid cell and draws where the curve f = C crosses it. Corners A and B come
    ''' from index i - stepsize, and C and D from index i, in second and first as the code selects.
    ''' The dot calls place them at A (x1, y1), B (x2, y1), C (x2, y2) and D (x1, y2).
    ''' </summary>
    Private Sub graph_ifntn(ByVal G As Graphics, ByVal first() As Double, ByVal second() As Double, ByVal i As Integer, ByVal stepsize As Integer, ByVal grid_coarse As Integer, ByVal grid_x1 As Integer, ByVal grid_x2 As Integer, ByVal grid_y1 As Integer, ByVal grid_y2 As Integer)
        Dim CASE_ECD401 As Short = 0
        Dim CASE_HIGH As Short = 1
        Dim CASE_LOW As Short = 2
        Dim CASE_FLAT As Short = 3
        Dim C As Double = CType(txtC.Text, Double)
        Dim marker As Short = 0
        Dim corner_consider As Integer = CORNER_A
        Dim temp_value As Double
        Dim value_a As Double
        Dim value_b As Double
        Dim value_c As Double
        Dim value_d As Double
        ' Steps through the corners A, B, C, D in order and shifts in two bits for each one: 0
        ' equal to C, 1 above C, 2 below C, 3 flat. A ends up in the top two bits and D in the
        ' lowest, so marker stays within 0 to 255.
        Do While corner_consider <= CORNER_D
            Select Case corner_consider
                Case CORNER_A
                    value_a = second(i - stepsize)
                    temp_value = value_a
                Case CORNER_B
                    value_b = first(i - stepsize)
                    temp_value = value_b
                Case CORNER_C
                    value_c = first(i)
                    temp_value = value_c
                Case CORNER_D
                    value_d = second(i)
                    temp_value = value_d
            End Select
            Dim leftshift As Short
            leftshift = marker << 2
            ' The flat test comes first so that a MAX_DOUBLE corner is never treated as above or
            ' below C. Equality with C is an exact floating compare.
            If (temp_value = MAX_DOUBLE) Or (temp_value = -MAX_DOUBLE) Then
                marker = leftshift Or CASE_FLAT
            ElseIf (temp_value = C) Then
                marker = leftshift Or CASE_ECD401
            ElseIf (temp_value > C) Then
                marker = leftshift Or CASE_HIGH
            Else
                marker = leftshift Or CASE_LOW
            End If
            corner_consider = corner_consider + 1
        Loop
        ' The cases cover every one of the 81 codes built only from 0, 1 and 2, so a cell with any
        ' flat corner matches nothing and draws nothing. For example, A above with B, C and D
        ' below gives binary 01 10 10 10 = 106, which goes to draw_a for corner A.
        Select Case (marker)
            ' All four corners below C (170) or all above (85) means no crossing, so nothing is
            ' drawn.
            Case Is = 170
            Case Is = 85
            Case Is = 106
                ' Cases 106 through 86 are one corner on the opposite side of C from the other
                ' three; draw_a gets that corner.
                draw_a(G, grid_x1, grid_x2, grid_y1, grid_y2, grid_coarse, value_a, value_b, value_c, value_d, CORNER_A)
            Case Is = 149
                draw_a(G, grid_x1, grid_x2, grid_y1, grid_y2, grid_coarse, value_a, value_b, value_c, value_d, CORNER_A)
            Case Is = 154
                draw_a(G, grid_x1, grid_x2, grid_y1, grid_y2, grid_coarse, value_a, value_b, value_c, value_d, CORNER_B)
            Case Is = 101
                draw_a(G, grid_x1, grid_x2, grid_y1, grid_y2, grid_coarse, value_a, value_b, value_c, value_d, CORNER_B)
            Case Is = 166
                draw_a(G, grid_x1, grid_x2, grid_y1, grid_y2, grid_coarse, value_a, value_b, value_c, value_d, CORNER_C)
            Case Is = 89
                draw_a(G, grid_x1, grid_x2, grid_y1, grid_y2, grid_coarse, value_a, value_b, value_c, value_d, CORNER_C)
            Case Is = 169
                draw_a(G, grid_x1, grid_x2, grid_y1, grid_y2, grid_coarse, value_a, value_b, value_c, value_d, CORNER_D)
            Case Is = 86
                draw_a(G, grid_x1, grid_x2, grid_y1, grid_y2, grid_coarse, value_a, value_b, value_c, value_d, CORNER_D)
            ' Two neighboring corners above and two below; draw_b gets corner A for A and B on one
            ' side, or corner B for B and C on one side.
            Case Is = 90
                draw_b(G, grid_x1, grid_x2, grid_y1, grid_y2, grid_coarse, value_a, value_b, value_c, value_d, CORNER_A)
            Case Is = 165
                draw_b(G, grid_x1, grid_x2, grid_y1, grid_y2, grid_coarse, value_a, value_b, value_c, value_d, CORNER_A)
            Case Is = 150
                draw_b(G, grid_x1, grid_x2, grid_y1, grid_y2, grid_coarse, value_a, value_b, value_c, value_d, CORNER_B)
            Case Is = 105
                draw_b(G, grid_x1, grid_x2, grid_y1, grid_y2, grid_coarse, value_a, value_b, value_c, value_d, CORNER_B)
            ' Diagonal corners share a side, as in 102 (A above, B below, C above, D below). Every
            ' edge then has a crossing, so a dot is placed on each edge. weight_pt gives an offset
            ' measured from the first named corner toward the second, and vertical offsets are
            ' scaled by ASPECT and rounded.
            Case Is = 102
                dot(G, grid_x1 + (weight_pt(grid_coarse, value_a, value_b)), grid_y1)
                dot(G, grid_x2, grid_y1 + CInt(weight_pt(grid_coarse, value_b, value_c) * ASPECT + 0.5))
                dot(G, grid_x1 + weight_pt(grid_coarse, value_d, value_c), grid_y2)
                dot(G, grid_x1, grid_y1 + CInt((weight_pt(grid_coarse, value_a, value_d)) * ASPECT + 0.5))
            Case Is = 153
                dot(G, grid_x1 + weight_pt(grid_coarse, value_a, value_b), grid_y1)
                dot(G, grid_x2, grid_y1 + CInt(weight_pt(grid_coarse, value_b, value_c) * ASPECT + 0.5))
                dot(G, grid_x1 + weight_pt(grid_coarse, value_d, value_c), grid_y2)
                dot(G, grid_x1, grid_y1 + CInt((weight_pt(grid_coarse, value_a, value_d)) * ASPECT + 0.5))
            ' One corner equals C and the other three lie on one side, so only that corner is
            ' marked.
            Case Is = 21
                dot(G, grid_x1, grid_y1)
            Case Is = 42
                dot(G, grid_x1, grid_y1)
            Case Is = 69
                dot(G, grid_x2, grid_y1)
            Case Is = 138
                dot(G, grid_x2, grid_y1)
            Case Is = 81
                dot(G, grid_x2, grid_y2)
            Case Is = 162
                dot(G, grid_x2, grid_y2)
            Case Is = 84
                dot(G, grid_x1, grid_y2)
            Case 168
                dot(G, grid_x1, grid_y2)
            Case Is = 22
                ' One corner equals C and the other three are split across C. The last argument
                ' picks which of the eight such patterns draw_c handles.
                draw_c(G, grid_x1, grid_x2, grid_y1, grid_y2, grid_coarse, value_a, value_b, value_c, value_d, 1)
            Case Is = 41
                draw_c(G, grid_x1, grid_x2, grid_y1, grid_y2, grid_coarse, value_a, value_b, value_c, value_d, 1)
            Case Is = 37
                draw_c(G, grid_x1, grid_x2, grid_y1, grid_y2, grid_coarse, value_a, value_b, value_c, value_d, 2)
            Case Is = 26
                draw_c(G, grid_x1, grid_x2, grid_y1, grid_y2, grid_coarse, value_a, value_b, value_c, value_d, 2)
            Case Is = 133
                draw_c(G, grid_x1, grid_x2, grid_y1, grid_y2, grid_coarse, value_a, value_b, value_c, value_d, 3)
            Case Is = 74
                draw_c(G, grid_x1, grid_x2, grid_y1, grid_y2, grid_coarse, value_a, value_b, value_c, value_d, 3)
            Case Is = 73
                draw_c(G, grid_x1, grid_x2, grid_y1, grid_y2, grid_coarse, value_a, value_b, value_c, value_d, 4)
            Case Is = 134
                draw_c(G, grid_x1, grid_x2, grid_y1, grid_y2, grid_coarse, value_a, value_b, value_c, value_d, 4)
            Case Is = 97
                draw_c(G, grid_x1, grid_x2, grid_y1, grid_y2, grid_coarse, value_a, value_b, value_c, value_d, 5)
            Case Is = 146
                draw_c(G, grid_x1, grid_x2, grid_y1, grid_y2, grid_coarse, value_a, value_b, value_c, value_d, 5)
            Case Is = 82
                draw_c(G, grid_x1, grid_x2, grid_y1, grid_y2, grid_coarse, value_a, value_b, value_c, value_d, 6)
            Case Is = 161
                draw_c(G, grid_x1, grid_x2, grid_y1, grid_y2, grid_coarse, value_a, value_b, value_c, value_d, 6)
            Case Is = 88
                draw_c(G, grid_x1, grid_x2, grid_y1, grid_y2, grid_coarse, value_a, value_b, value_c, value_d, 7)
            Case Is = 164
                draw_c(G, grid_x1, grid_x2, grid_y1, grid_y2, grid_coarse, value_a, value_b, value_c, value_d, 7)
            Case Is = 148
                draw_c(G, grid_x1, grid_x2, grid_y1, grid_y2, grid_coarse, value_a, value_b, value_c, value_d, 8)
            Case Is = 104
                draw_c(G, grid_x1, grid_x2, grid_y1, grid_y2, grid_coarse, value_a, value_b, value_c, value_d, 8)
            ' Cases 25 through 100 have one corner equal to C, its two neighbors on one side and
            ' the opposite corner on the other side. The equal corner gets a dot, plus one dot on
            ' each edge that meets the opposite corner.
            Case Is = 25
                dot(G, grid_x1, grid_y1)
                dot(G, grid_x2, grid_y1 + CInt(weight_pt(grid_coarse, value_b, value_c) * ASPECT + 0.5))
                dot(G, grid_x1 + weight_pt(grid_coarse, value_d, value_c), grid_y2)
            Case Is = 38
                dot(G, grid_x1, grid_y1)
                dot(G, grid_x2, grid_y1 + CInt(weight_pt(grid_coarse, value_b, value_c) * ASPECT + 0.5))
                dot(G, grid_x1 + weight_pt(grid_coarse, value_d, value_c), grid_y2)
            Case Is = 137
                dot(G, grid_x2, grid_y1)
                dot(G, grid_x1, grid_y1 + CInt(weight_pt(grid_coarse, value_a, value_d) * ASPECT + 0.5))
                dot(G, grid_x1 + weight_pt(grid_coarse, value_d, value_c), grid_y2)
            Case Is = 70
                dot(G, grid_x2, grid_y1)
                dot(G, grid_x1, grid_y1 + CInt((weight_pt(grid_coarse, value_a, value_d)) * ASPECT + 0.5))
                dot(G, grid_x1 + weight_pt(grid_coarse, value_d, value_c), grid_y2)
            Case Is = 98
                dot(G, grid_x2, grid_y2)
                dot(G, grid_x1 + weight_pt(grid_coarse, value_a, value_b), grid_y1)
                dot(G, grid_x1, grid_y1 + CInt((weight_pt(grid_coarse, value_a, value_d)) * ASPECT + 0.5))
            Case Is = 145
                dot(G, grid_x2, grid_y2)
                dot(G, grid_x1 + weight_pt(grid_coarse, value_a, value_b), grid_y1)
                dot(G, grid_x1, grid_y1 + CInt((weight_pt(grid_coarse, value_a, value_d)) * ASPECT + 0.5))
            Case Is = 152
                dot(G, grid_x1, grid_y2)
                dot(G, grid_x1 + weight_pt(grid_coarse, value_a, value_b), grid_y1)
                dot(G, grid_x2, grid_y1 + CInt(weight_pt(grid_coarse, value_b, value_c) * ASPECT + 0.5))
            Case Is = 100
                dot(G, grid_x1, grid_y2)
                dot(G, grid_x1 + weight_pt(grid_coarse, value_a, value_b), grid_y1)
                dot(G, grid_x2, grid_y1 + CInt(weight_pt(grid_coarse, value_b, value_c) * ASPECT + 0.5))
            ' Cases 17 through 130 have two corners equal to C and the other two on the same side,
            ' so only the two equal corners get dots.
            Case Is = 17
                dot(G, grid_x1, grid_y1)
                dot(G, grid_x2, grid_y2)
            Case Is = 34
                dot(G, grid_x1, grid_y1)
                dot(G, grid_x2, grid_y2)
            Case Is = 68
                dot(G, grid_x2, grid_y1)
                dot(G, grid_x1, grid_y2)
            Case Is = 136
                dot(G, grid_x2, grid_y1)
                dot(G, grid_x1, grid_y2)
            Case Is = 80
                dot(G, grid_x2, grid_y2)
                dot(G, grid_x1, grid_y2)
            Case Is = 160
                dot(G, grid_x2, grid_y2)
                dot(G, grid_x1, grid_y2)
            Case Is = 20
                dot(G, grid_x1, grid_y1)
                dot(G, grid_x1, grid_y2)
            Case Is = 40
                dot(G, grid_x1, grid_y1)
                dot(G, grid_x1, grid_y2)
            Case Is = 5
                dot(G, grid_x1, grid_y1)
                dot(G, grid_x2, grid_y1)
            Case Is = 10
                dot(G, grid_x1, grid_y1)
                dot(G, grid_x2, grid_y1)
            Case Is = 65
                dot(G, grid_x2, grid_y1)
                dot(G, grid_x2, grid_y2)
            Case Is = 130
                dot(G, grid_x2, grid_y1)
                dot(G, grid_x2, grid_y2)
            ' Cases 6 through 36 have two neighboring corners equal to C and the other two on
            ' opposite sides, so the equal corners get dots plus one interpolated dot on the edge
            ' joining the other two.
            Case Is = 6
                dot(G, grid_x1, grid_y1)
                dot(G, grid_x2, grid_y1)
                dot(G, grid_x1 + weight_pt(grid_coarse, value_d, value_c), grid_y2)
            Case Is = 9
                dot(G, grid_x1, grid_y1)
                dot(G, grid_x2, grid_y1)
                dot(G, grid_x1 + weight_pt(grid_coarse, value_d, value_c), grid_y2)
            Case Is = 129
                dot(G, grid_x2, grid_y1)
                dot(G, grid_x2, grid_y2)
                dot(G, grid_x1, grid_y2 - CInt(weight_pt(grid_coarse, value_d, value_a) * ASPECT + 0.5))
            Case Is = 66
                dot(G, grid_x2, grid_y1)
                dot(G, grid_x2, grid_y2)
                dot(G, grid_x1, grid_y2 - CInt(weight_pt(grid_coarse, value_d, value_a) * ASPECT + 0.5))
            Case Is = 96
                dot(G, grid_x1 + weight_pt(grid_coarse, value_a, value_b), grid_y1)
                dot(G, grid_x2, grid_y2)
                dot(G, grid_x1, grid_y2)
            Case Is = 144
                dot(G, grid_x1 + weight_pt(grid_coarse, value_a, value_b), grid_y1)
                dot(G, grid_x2, grid_y2)
                dot(G, grid_x1, grid_y2)
            Case Is = 24
                dot(G, grid_x1, grid_y1)
                dot(G, grid_x2, grid_y1 + CInt(weight_pt(grid_coarse, value_b, value_c) * ASPECT + 0.5))
                dot(G, grid_x1, grid_y2)
            Case Is = 36
                dot(G, grid_x1, grid_y1)
                dot(G, grid_x2, grid_y1 + CInt(weight_pt(grid_coarse, value_b, value_c) * ASPECT + 0.5))
                dot(G, grid_x1, grid_y2)
            Case Is = 18
                ' Diagonal corners equal C and the other two lie on opposite sides; draw_d gets
                ' CORNER_A for the A and C pair or CORNER_B for the B and D pair.
                draw_d(G, grid_x1, grid_x2, grid_y1, grid_y2, grid_coarse, value_a, value_b, value_c, value_d, CORNER_A)
            Case Is = 33
                draw_d(G, grid_x1, grid_x2, grid_y1, grid_y2, grid_coarse, value_a, value_b, value_c, value_d, CORNER_A)
            Case Is = 72
                draw_d(G, grid_x1, grid_x2, grid_y1, grid_y2, grid_coarse, value_a, value_b, value_c, value_d, CORNER_B)
            Case Is = 132
                draw_d(G, grid_x1, grid_x2, grid_y1, grid_y2, grid_coarse, value_a, value_b, value_c, value_d, CORNER_B)
            Case Is = 1
                ' Cases 1 through 8 have three corners equal to C, and each of those three gets a
                ' dot.
                dot(G, grid_x1, grid_y1)
                dot(G, grid_x2, grid_y1)
                dot(G, grid_x2, grid_y2)
            Case Is = 2
                dot(G, grid_x1, grid_y1)
                dot(G, grid_x2, grid_y1)
                dot(G, grid_x2, grid_y2)
            Case Is = 64
                dot(G, grid_x2, grid_y1)
                dot(G, grid_x2, grid_y2)
                dot(G, grid_x1, grid_y2)
            Case Is = 128
                dot(G, grid_x2, grid_y1)
                dot(G, grid_x2, grid_y2)
                dot(G, grid_x1, grid_y2)
            Case Is = 16
                dot(G, grid_x1, grid_y1)
                dot(G, grid_x2, grid_y2)
                dot(G, grid_x1, grid_y2)
            Case Is = 32
                dot(G, grid_x1, grid_y1)
                dot(G, grid_x2, grid_y2)
                dot(G, grid_x1, grid_y2)
            Case Is = 4
                dot(G, grid_x1, grid_y1)
                dot(G, grid_x2, grid_y1)
                dot(G, grid_x1, grid_y2)
            Case Is = 8
                dot(G, grid_x1, grid_y1)
                dot(G, grid_x2, grid_y1)
                dot(G, grid_x1, grid_y2)
            Case Is = 0
                ' All four corners equal C, so every corner gets a dot.
                dot(G, grid_x1, grid_y1)
                dot(G, grid_x2, grid_y1)
                dot(G, grid_x2, grid_y2)
                dot(G, grid_x1, grid_y2)
        End Select
    End Sub
#End Region
End Class
