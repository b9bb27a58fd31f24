' Draws the contour where a two-variable function equals the value in txtC, one grid cell at a
' time. It also handles click recentring, undo of the axis limits, the equation's variables, and
' saving and loading colour options. graph_iifntn grades the four corners of a cell against C,
' packs the grades into one byte and dispatches to draw_a, draw_b, draw_c, draw_d or dot; these
' place crossings using weight_pt's linear interpolation. Click recentring pushes the old limits
' onto four parallel stacks that GetFromStack pops as a set. Colour options are three 32-bit ARGB
' values written and read back in the same order.
Option Strict On
Option Explicit On 
Partial Public Class frmImplicit
    Inherits System.Windows.Forms.Form

    'defining global variables


    'MAX_DOUBLE is used in the graph_iifntn method,
    'EPSILON is used in the weight_pt method

    'ASPECT stores the information about the x-y ratio of the graph

    'mstrTitle will store the title of the application

    'mEquation will store the equation to be parsed 

#Region " graph_iifntn "

    ''' <summary>
    ''' i and j must be at least stepsize so the corner reads stay inside grid. The first grid index
    ''' pairs with screen y and the second with screen x. So corner A, grid(i-stepsize, j-stepsize),
    ''' is drawn at (grid_x1, grid_y1), B at (grid_x2, grid_y1), C at (grid_x2, grid_y2) and D at
    ''' (grid_x1, grid_y2). grid_coarse is the cell width in pixels, and vertical offsets are scaled
    ''' by ASPECT.
    ''' </summary>
    Private Sub graph_iifntn(ByVal G As Graphics, ByVal grid(,) As Double, ByVal i As Integer, ByVal j As Integer, ByVal stepsize As Integer, ByVal grid_coarse As Integer, ByVal grid_x1 As Integer, ByVal grid_x2 As Integer, ByVal grid_y1 As Integer, ByVal grid_y2 As Integer)

        'Performs iso_in_first_triangle algorithm.  This algorithm determines if an 
        'isocontour passes through a given region.  In addition, it determines if 
        'saddles, flat regions, or maximas are present.  The function calls the 
        'draw_a, draw_b, draw_c, draw_d, and dot functions.

        Dim CASE_ECD401 As Short = 0 'value for representing case E,C,D,40,1 
        Dim CASE_HIGH As Short = 1 'function values greater than C
        Dim CASE_LOW As Short = 2 'function values less than C
        Dim CASE_FLAT As Short = 3

        'a1,a2,a3,a4 hold the four corner values of the region

        Dim a1 As Double
        Dim a2 As Double
        Dim a3 As Double
        Dim a4 As Double

        Dim case_type As Short
        Dim ctr1 As Integer

        'value of the corner being examined

        Dim value1 As Double


        ' binary_val may be one of the following:
        ' CASE_ECD401, CASE_HIGH, CASE_LOW, or CASE_FLAT

        Dim binary_val As Short

        'the main logic is inside a For - Next loop

        'In the first triangle

        Dim C As Double = CDbl(txtC.Text)
        ' binary_val collects two bits per corner; starting at 0 means the first corner's code
        ' ends up shifted left three times.
        binary_val = 0

        For ctr1 = CORNER_A To CORNER_D
            Select Case ctr1
                Case CORNER_A
                    a1 = grid(i - stepsize, j - stepsize)
                    value1 = a1
                Case CORNER_B
                    a2 = grid(i - stepsize, j)
                    value1 = a2
                Case CORNER_C
                    a3 = grid(i, j)
                    value1 = a3
                Case CORNER_D
                    a4 = grid(i, j - stepsize)
                    value1 = a4
            End Select

            ' Shifting the code built so far left by two frees the low two bits for this corner.
            ' Visiting A, B, C, D in turn, the byte ends with A in bits 7-6, B in 5-4, C in 3-2
            ' and D in 1-0. For example, A above C and B, C, D below gives codes 1, 2, 2, 2, that
            ' is ((1*4+2)*4+2)*4+2 = 106.
            case_type = binary_val << 2

            ' MAX_DOUBLE is tested first and gets code 3, setting both bits of the pair. No Case
            ' below contains a pair with both bits set, so a cell with any corner at MAX_DOUBLE
            ' draws nothing. Equality with C is exact, so only values exactly equal to C take code
            ' 0.
            If value1 = MAX_DOUBLE Then
                binary_val = case_type Or CASE_FLAT
            ElseIf value1 = C Then
                binary_val = case_type Or CASE_ECD401
            ElseIf value1 > C Then
                binary_val = case_type Or CASE_HIGH
            Else
                binary_val = case_type Or CASE_LOW
            End If

        Next ctr1

        ' Each Case is one arrangement of the four two-bit codes. Mirror arrangements, with every
        ' HIGH swapped for LOW, share a drawing, which is why the cases come in pairs such as 106
        ' and 149. Arrangements not listed draw nothing.
        Select Case binary_val
            ' 170 is every corner below C and 85 every corner above C, so no contour passes
            ' through the cell.
            Case 170
                Exit Select
            Case 85
                Exit Select
            ' One corner is on the other side of C from the three others, and draw_a cuts that
            ' corner off with a segment between its two adjacent edges.
            Case 106
                draw_a(G, grid_x1, grid_x2, grid_y1, grid_y2, grid_coarse, a1, a2, a3, a4, CORNER_A)
            Case 149
                draw_a(G, grid_x1, grid_x2, grid_y1, grid_y2, grid_coarse, a1, a2, a3, a4, CORNER_A)
            Case 154
                draw_a(G, grid_x1, grid_x2, grid_y1, grid_y2, grid_coarse, a1, a2, a3, a4, CORNER_B)
            Case 101
                draw_a(G, grid_x1, grid_x2, grid_y1, grid_y2, grid_coarse, a1, a2, a3, a4, CORNER_B)
            Case 166
                draw_a(G, grid_x1, grid_x2, grid_y1, grid_y2, grid_coarse, a1, a2, a3, a4, CORNER_C)
            Case 89
                draw_a(G, grid_x1, grid_x2, grid_y1, grid_y2, grid_coarse, a1, a2, a3, a4, CORNER_C)
            Case 169
                draw_a(G, grid_x1, grid_x2, grid_y1, grid_y2, grid_coarse, a1, a2, a3, a4, CORNER_D)
            Case 86
                draw_a(G, grid_x1, grid_x2, grid_y1, grid_y2, grid_coarse, a1, a2, a3, a4, CORNER_D)
            ' Two adjacent corners lie on each side. 90 and 165 split top from bottom, so draw_b
            ' runs from the left edge to the right edge; 150 and 105 split left from right, so it
            ' runs from the top edge to the bottom edge.
            Case 90
                draw_b(G, grid_x1, grid_x2, grid_y1, grid_y2, grid_coarse, a1, a2, a3, a4, CORNER_A)
            Case 165
                draw_b(G, grid_x1, grid_x2, grid_y1, grid_y2, grid_coarse, a1, a2, a3, a4, CORNER_A)
            Case 150
                draw_b(G, grid_x1, grid_x2, grid_y1, grid_y2, grid_coarse, a1, a2, a3, a4, CORNER_B)
            Case 105
                draw_b(G, grid_x1, grid_x2, grid_y1, grid_y2, grid_coarse, a1, a2, a3, a4, CORNER_B)
            ' Corners alternate around the cell, with A and C on one side of C and B and D on the
            ' other, a saddle. Rather than joining crossings in pairs, a dot marks the crossing on
            ' each of the four edges.
            Case 102
                dot(G, grid_x1 + Me.weight_pt(grid_coarse, a1, a2), grid_y1)
                dot(G, grid_x2, grid_y1 + CInt(Me.weight_pt(grid_coarse, a2, a3) * ASPECT + 0.5))
                dot(G, grid_x1 + Me.weight_pt(grid_coarse, a4, a3), grid_y2)
                dot(G, grid_x1, grid_y1 + CInt(Me.weight_pt(grid_coarse, a1, a4) * ASPECT + 0.5))
            Case 153
                dot(G, grid_x1 + Me.weight_pt(grid_coarse, a1, a2), grid_y1)
                dot(G, grid_x2, grid_y1 + CInt(Me.weight_pt(grid_coarse, a2, a3) * ASPECT + 0.5))
                dot(G, grid_x1 + Me.weight_pt(grid_coarse, a4, a3), grid_y2)
                dot(G, grid_x1, grid_y1 + CInt(Me.weight_pt(grid_coarse, a1, a4) * ASPECT + 0.5))
            ' One corner equals C exactly and the other three share a side, so only that corner
            ' touches the contour and gets a single dot; 21 is A at C with B, C and D above.
            Case 21
                dot(G, grid_x1, grid_y1)
            Case 42
                dot(G, grid_x1, grid_y1)
            Case 69
                dot(G, grid_x2, grid_y1)
            Case 138
                dot(G, grid_x2, grid_y1)
            Case 81
                dot(G, grid_x2, grid_y2)
            Case 162
                dot(G, grid_x2, grid_y2)
            Case 84
                dot(G, grid_x1, grid_y2)
            Case 168
                dot(G, grid_x1, grid_y2)
            ' One corner equals C and the other three do not share a side. draw_c draws two
            ' segments from the corner at C, one to a diagonal crossing and one to an edge
            ' crossing, and the direction number picks which. For example, 22 is A at C, B and C
            ' above, D below: segments run from A to the B-D diagonal and to the bottom edge.
            Case 22
                draw_c(G, grid_x1, grid_x2, grid_y1, grid_y2, grid_coarse, a1, a2, a3, a4, 1)
            Case 41
                draw_c(G, grid_x1, grid_x2, grid_y1, grid_y2, grid_coarse, a1, a2, a3, a4, 1)
            Case 37
                draw_c(G, grid_x1, grid_x2, grid_y1, grid_y2, grid_coarse, a1, a2, a3, a4, 2)
            Case 26
                draw_c(G, grid_x1, grid_x2, grid_y1, grid_y2, grid_coarse, a1, a2, a3, a4, 2)
            Case 133
                draw_c(G, grid_x1, grid_x2, grid_y1, grid_y2, grid_coarse, a1, a2, a3, a4, 3)
            Case 74
                draw_c(G, grid_x1, grid_x2, grid_y1, grid_y2, grid_coarse, a1, a2, a3, a4, 3)
            Case 73
                draw_c(G, grid_x1, grid_x2, grid_y1, grid_y2, grid_coarse, a1, a2, a3, a4, 4)
            Case 134
                draw_c(G, grid_x1, grid_x2, grid_y1, grid_y2, grid_coarse, a1, a2, a3, a4, 4)
            Case 97
                draw_c(G, grid_x1, grid_x2, grid_y1, grid_y2, grid_coarse, a1, a2, a3, a4, 5)
            Case 146
                draw_c(G, grid_x1, grid_x2, grid_y1, grid_y2, grid_coarse, a1, a2, a3, a4, 5)
            Case 82
                draw_c(G, grid_x1, grid_x2, grid_y1, grid_y2, grid_coarse, a1, a2, a3, a4, 6)
            Case 161
                draw_c(G, grid_x1, grid_x2, grid_y1, grid_y2, grid_coarse, a1, a2, a3, a4, 6)
            Case 88
                draw_c(G, grid_x1, grid_x2, grid_y1, grid_y2, grid_coarse, a1, a2, a3, a4, 7)
            Case 164
                draw_c(G, grid_x1, grid_x2, grid_y1, grid_y2, grid_coarse, a1, a2, a3, a4, 7)
            Case 148
                draw_c(G, grid_x1, grid_x2, grid_y1, grid_y2, grid_coarse, a1, a2, a3, a4, 8)
            Case 104
                draw_c(G, grid_x1, grid_x2, grid_y1, grid_y2, grid_coarse, a1, a2, a3, a4, 8)
            ' One corner equals C and its opposite corner lies alone on its side. That corner gets
            ' a dot, and so do the crossings on the two edges around the opposite corner. For
            ' example, 25 is A at C, corner C below, and B and D above.
            Case 25
                dot(G, grid_x1, grid_y1)
                dot(G, grid_x2, grid_y1 + CInt(Me.weight_pt(grid_coarse, a2, a3) * ASPECT + 0.5))
                dot(G, grid_x1 + Me.weight_pt(grid_coarse, a4, a3), grid_y2)
            Case 38
                dot(G, grid_x1, grid_y1)
                dot(G, grid_x2, grid_y1 + CInt(Me.weight_pt(grid_coarse, a2, a3) * ASPECT + 0.5))
                dot(G, grid_x1 + Me.weight_pt(grid_coarse, a4, a3), grid_y2)
            Case 137
                dot(G, grid_x2, grid_y1)
                dot(G, grid_x1, grid_y1 + CInt(Me.weight_pt(grid_coarse, a1, a4) * ASPECT + 0.5))
                dot(G, grid_x1 + Me.weight_pt(grid_coarse, a4, a3), grid_y2)
            Case 70
                dot(G, grid_x2, grid_y1)
                dot(G, grid_x1, grid_y1 + CInt(Me.weight_pt(grid_coarse, a1, a4) * ASPECT + 0.5))
                dot(G, grid_x1 + Me.weight_pt(grid_coarse, a4, a3), grid_y2)
            Case 98
                dot(G, grid_x2, grid_y2)
                dot(G, grid_x1 + Me.weight_pt(grid_coarse, a1, a2), grid_y1)
                dot(G, grid_x1, grid_y1 + CInt(Me.weight_pt(grid_coarse, a1, a4) * ASPECT + 0.5))
            Case 145
                dot(G, grid_x2, grid_y2)
                dot(G, grid_x1 + Me.weight_pt(grid_coarse, a1, a2), grid_y1)
                dot(G, grid_x1, grid_y1 + CInt(Me.weight_pt(grid_coarse, a1, a4) * ASPECT + 0.5))
            Case 152
                dot(G, grid_x1, grid_y2)
                dot(G, grid_x1 + Me.weight_pt(grid_coarse, a1, a2), grid_y1)
                dot(G, grid_x2, grid_y1 + CInt(Me.weight_pt(grid_coarse, a2, a3) * ASPECT + 0.5))
            Case 100
                dot(G, grid_x1, grid_y2)
                dot(G, grid_x1 + Me.weight_pt(grid_coarse, a1, a2), grid_y1)
                dot(G, grid_x2, grid_y1 + CInt(Me.weight_pt(grid_coarse, a2, a3) * ASPECT + 0.5))
            ' Two opposite corners equal C and the other two share a side, so only the two corners
            ' at C are dotted.
            Case 17
                dot(G, grid_x1, grid_y1)
                dot(G, grid_x2, grid_y2)
            Case 34
                dot(G, grid_x1, grid_y1)
                dot(G, grid_x2, grid_y2)
            Case 68
                dot(G, grid_x2, grid_y1)
                dot(G, grid_x1, grid_y2)
            Case 136
                dot(G, grid_x2, grid_y1)
                dot(G, grid_x1, grid_y2)
            ' Two adjacent corners equal C and the other two share a side, so the shared edge
            ' shows as dots at its two ends.
            Case 80
                dot(G, grid_x2, grid_y2)
                dot(G, grid_x1, grid_y2)
            Case 160
                dot(G, grid_x2, grid_y2)
                dot(G, grid_x1, grid_y2)
            Case 20
                dot(G, grid_x1, grid_y1)
                dot(G, grid_x1, grid_y2)
            Case 40
                dot(G, grid_x1, grid_y1)
                dot(G, grid_x1, grid_y2)
            Case 5
                dot(G, grid_x1, grid_y1)
                dot(G, grid_x2, grid_y1)
            Case 10
                dot(G, grid_x1, grid_y1)
                dot(G, grid_x2, grid_y1)
            Case 65
                dot(G, grid_x2, grid_y1)
                dot(G, grid_x2, grid_y2)
            Case 130
                dot(G, grid_x2, grid_y1)
                dot(G, grid_x2, grid_y2)
            ' Two adjacent corners equal C and the other two lie on opposite sides. Both corners
            ' at C get a dot, plus one dot at the crossing on the edge joining the other two.
            Case 6
                dot(G, grid_x1, grid_y1)
                dot(G, grid_x2, grid_y1)
                dot(G, grid_x1 + Me.weight_pt(grid_coarse, a4, a3), grid_y2)
            Case 9
                dot(G, grid_x1, grid_y1)
                dot(G, grid_x2, grid_y1)
                dot(G, grid_x1 + Me.weight_pt(grid_coarse, a4, a3), grid_y2)
            Case 129
                dot(G, grid_x2, grid_y1)
                dot(G, grid_x2, grid_y2)
                ' This left-edge point is measured upward from grid_y2, interpolating from D
                ' toward A, instead of downward from grid_y1 as in the other left-edge dots.
                dot(G, grid_x1, grid_y2 - CInt(Me.weight_pt(grid_coarse, a4, a1) * ASPECT + 0.5))
            Case 66
                dot(G, grid_x2, grid_y1)
                dot(G, grid_x2, grid_y2)
                dot(G, grid_x1, grid_y2 - CInt(Me.weight_pt(grid_coarse, a4, a1) * ASPECT + 0.5))
            Case 96
                dot(G, grid_x1 + Me.weight_pt(grid_coarse, a1, a2), grid_y1)
                dot(G, grid_x2, grid_y2)
                dot(G, grid_x1, grid_y2)
            Case 144
                dot(G, grid_x1 + Me.weight_pt(grid_coarse, a1, a2), grid_y1)
                dot(G, grid_x2, grid_y2)
                dot(G, grid_x1, grid_y2)
            Case 24
                dot(G, grid_x1, grid_y1)
                dot(G, grid_x2, grid_y1 + CInt(Me.weight_pt(grid_coarse, a2, a3) * ASPECT + 0.5))
                dot(G, grid_x1, grid_y2)
            Case 36
                dot(G, grid_x1, grid_y1)
                dot(G, grid_x2, grid_y1 + CInt(Me.weight_pt(grid_coarse, a2, a3) * ASPECT + 0.5))
                dot(G, grid_x1, grid_y2)
            ' Two opposite corners equal C and the other two lie on opposite sides. draw_d draws
            ' the diagonal joining the two corners at C, plus a segment from one of them to the
            ' crossing on the other diagonal.
            Case 18
                draw_d(G, grid_x1, grid_x2, grid_y1, grid_y2, grid_coarse, a1, a2, a3, a4, CORNER_A)
            Case 33
                draw_d(G, grid_x1, grid_x2, grid_y1, grid_y2, grid_coarse, a1, a2, a3, a4, CORNER_A)
            Case 72
                draw_d(G, grid_x1, grid_x2, grid_y1, grid_y2, grid_coarse, a1, a2, a3, a4, CORNER_B)
            Case 132
                draw_d(G, grid_x1, grid_x2, grid_y1, grid_y2, grid_coarse, a1, a2, a3, a4, CORNER_B)
            ' Three corners equal C and each gets a dot while the fourth is skipped; for example,
            ' 1 is A, B and C at C with D above.
            Case 1
                dot(G, grid_x1, grid_y1)
                dot(G, grid_x2, grid_y1)
                dot(G, grid_x2, grid_y2)
            Case 2
                dot(G, grid_x1, grid_y1)
                dot(G, grid_x2, grid_y1)
                dot(G, grid_x2, grid_y2)
            Case 64
                dot(G, grid_x2, grid_y1)
                dot(G, grid_x2, grid_y2)
                dot(G, grid_x1, grid_y2)
            Case 128
                dot(G, grid_x2, grid_y1)
                dot(G, grid_x2, grid_y2)
                dot(G, grid_x1, grid_y2)
            Case 16
                dot(G, grid_x1, grid_y1)
                dot(G, grid_x2, grid_y2)
                dot(G, grid_x1, grid_y2)
            Case 32
                dot(G, grid_x1, grid_y1)
                dot(G, grid_x2, grid_y2)
                dot(G, grid_x1, grid_y2)
            Case 4
                dot(G, grid_x1, grid_y1)
                dot(G, grid_x2, grid_y1)
                dot(G, grid_x1, grid_y2)
            Case 8
                dot(G, grid_x1, grid_y1)
                dot(G, grid_x2, grid_y1)
                dot(G, grid_x1, grid_y2)
            ' Every corner equals C exactly, so all four corners are dotted.
            Case 0
                dot(G, grid_x1, grid_y1)
                dot(G, grid_x2, grid_y1)
                dot(G, grid_x2, grid_y2)
                dot(G, grid_x1, grid_y2)
        End Select
    End Sub
#End Region

#Region " dot "

    ''' <summary>
    ''' A 1 by 1 rectangle outline covers a 2 by 2 pixel block starting at (grid_x, grid_y). A point
    ''' on the last column or row of pboPlot is pulled in by two pixels so the mark stays inside the
    ''' picture box.
    ''' </summary>
    Private Sub dot(ByVal G As System.Drawing.Graphics, ByVal grid_x As Integer, ByVal grid_y As Integer)
        'draws one pixel
        If grid_x = pboPlot.Width - 1 Then
            grid_x = grid_x - 2
        End If
        If grid_y = pboPlot.Height - 1 Then
            grid_y = grid_y - 2
        End If
        G.DrawRectangle(Me.mPen, grid_x, grid_y, 1, 1)
    End Sub

#End Region

#Region " draw_a "

    ''' <summary>
    ''' Each segment joins the crossing on the named corner's horizontal edge to the crossing on its
    ''' vertical edge, so it cuts that corner off the cell. Horizontal offsets are plain pixels;
    ''' vertical ones are scaled by ASPECT and rounded.
    ''' </summary>
    Private Sub draw_a(ByVal G As Graphics, ByVal grid_x1 As Integer, ByVal grid_x2 As Integer, ByVal grid_y1 As Integer, ByVal grid_y2 As Integer, ByVal grid_coarse As Integer, ByVal z1 As Double, ByVal z2 As Double, ByVal z3 As Double, ByVal z4 As Double, ByVal corner As Integer)

        'draws case a region
        'label values counter clockwise 1 to 4
        'corner is the a corner that this region is near

        Select Case corner
            Case CORNER_A
                G.DrawLine(Me.mPen, grid_x1 + Me.weight_pt(grid_coarse, z1, z2), grid_y1, grid_x1, grid_y1 + CInt(weight_pt(grid_coarse, z1, z4) * ASPECT + 0.5))
            Case CORNER_B
                G.DrawLine(Me.mPen, grid_x1 + Me.weight_pt(grid_coarse, z1, z2), grid_y1, grid_x2, grid_y1 + CInt(weight_pt(grid_coarse, z2, z3) * ASPECT + 0.5))
            Case CORNER_C
                ' For corner C both offsets are measured back from the bottom-right point, up the
                ' right edge and left along the bottom edge, so each interpolation starts from z3.
                G.DrawLine(Me.mPen, grid_x2, grid_y2 - CInt(weight_pt(grid_coarse, z3, z2) * ASPECT + 0.5), grid_x2 - Me.weight_pt(grid_coarse, z3, z4), grid_y2)
            Case CORNER_D
                G.DrawLine(Me.mPen, grid_x1, grid_y1 + CInt(weight_pt(grid_coarse, z1, z4) * ASPECT + 0.5), grid_x1 + Me.weight_pt(grid_coarse, z4, z3), grid_y2)
        End Select

    End Sub

#End Region

#Region " draw_b "

    ''' <summary>
    ''' graph_iifntn passes only CORNER_A or CORNER_B here, and each split the cell into two halves.
    ''' A and C draw from the left edge to the right edge; B and D draw from the top edge to the
    ''' bottom edge.
    ''' </summary>
    Private Sub draw_b(ByVal G As Graphics, ByVal grid_x1 As Integer, ByVal grid_x2 As Integer, ByVal grid_y1 As Integer, ByVal grid_y2 As Integer, ByVal grid_coarse As Integer, ByVal z1 As Double, ByVal z2 As Double, ByVal z3 As Double, ByVal z4 As Double, ByVal corner As Integer)

        'draws case b region
        'label values counter clockwise 1 to 4
        'corner is the a corner that this region is near

        Select Case corner
            Case CORNER_A, CORNER_C
                G.DrawLine(Me.mPen, grid_x1, grid_y1 + CInt(Me.weight_pt(grid_coarse, z1, z4) * ASPECT + 0.5), grid_x2, grid_y1 + CInt((Me.weight_pt(grid_coarse, z2, z3) * ASPECT + 0.5)))
            Case CORNER_B, CORNER_D
                G.DrawLine(Me.mPen, grid_x1 + Me.weight_pt(grid_coarse, z1, z2), grid_y1, grid_x1 + Me.weight_pt(grid_coarse, z4, z3), grid_y2)
        End Select

    End Sub

#End Region

#Region " draw_c "

    ''' <summary>
    ''' Every direction starts both segments at the corner whose value equals C, and one segment
    ''' ends at a crossing on an edge. The other ends at a diagonal crossing: y is the offset along
    ''' B-D from B (directions 1, 2, 5, 6) or along A-C from A (directions 3, 4, 7, 8). It is
    ''' applied to x directly and to the vertical through ASPECT.
    ''' </summary>
    Private Sub draw_c(ByVal G As Graphics, ByVal grid_x1 As Integer, ByVal grid_x2 As Integer, ByVal grid_y1 As Integer, ByVal grid_y2 As Integer, ByVal grid_coarse As Integer, ByVal z1 As Double, ByVal z2 As Double, ByVal z3 As Double, ByVal z4 As Double, ByVal direction As Integer)

        'draws case c region
        'label values counter clockwise 1 to 4
        'in averaging z? idea is average in direction of function zero crossing
        'direction can be one of 
        '1 A-C, 
        '2 A-D, 
        '3 D-A, 
        '4 D-B/C, 
        '5 C-D, 
        '6 C-B, 
        '7 B-C
        '8 B-A
        'Left = Corner A or D and Right = Corner B or C
        'Top = Corner A or B    And   Bottom = Corner C or D

        Dim y As Integer

        Select Case direction
            Case 1
                y = Me.weight_pt(grid_coarse, z2, z4)
                ' Example with grid_coarse 20, ASPECT 0.5, C 0, z2 = 1 and z4 = -3: y = CInt(20 *
                ' 1 / 4) = 5. The diagonal point is therefore 5 pixels left of grid_x2 and CInt(5
                ' * 0.5 + 0.5) = 3 pixels below grid_y1.
                G.DrawLine(Me.mPen, grid_x1, grid_y1, grid_x2 - y, grid_y1 + CInt(y * ASPECT + 0.5))
                G.DrawLine(Me.mPen, grid_x1, grid_y1, grid_x1 + Me.weight_pt(grid_coarse, z4, z3), grid_y2)
            Case 2
                y = Me.weight_pt(grid_coarse, z2, z4)
                G.DrawLine(Me.mPen, grid_x1, grid_y1, grid_x2 - y, grid_y1 + CInt(y * ASPECT + 0.5))
                G.DrawLine(Me.mPen, grid_x1, grid_y1, grid_x2, grid_y1 + CInt(Me.weight_pt(grid_coarse, z2, z3) * ASPECT + 0.5))
            Case 3
                y = Me.weight_pt(grid_coarse, z1, z3)
                G.DrawLine(Me.mPen, grid_x2, grid_y1, grid_x1 + y, grid_y1 + CInt(y * ASPECT + 0.5))
                G.DrawLine(Me.mPen, grid_x2, grid_y1, grid_x1, grid_y1 + CInt(Me.weight_pt(grid_coarse, z1, z4) * ASPECT + 0.5))
            Case 4
                y = Me.weight_pt(grid_coarse, z1, z3)
                G.DrawLine(Me.mPen, grid_x2, grid_y1, grid_x1 + y, grid_y1 + CInt(y * ASPECT + 0.5))
                G.DrawLine(Me.mPen, grid_x2, grid_y1, grid_x1 + Me.weight_pt(grid_coarse, z4, z3), grid_y2)
            Case 5
                y = Me.weight_pt(grid_coarse, z2, z4)
                G.DrawLine(Me.mPen, grid_x2, grid_y2, grid_x2 - y, grid_y1 + CInt(y * ASPECT + 0.5))
                G.DrawLine(Me.mPen, grid_x2, grid_y2, grid_x1 + Me.weight_pt(grid_coarse, z1, z2), grid_y1)
            Case 6
                y = Me.weight_pt(grid_coarse, z2, z4)
                G.DrawLine(Me.mPen, grid_x2, grid_y2, grid_x2 - y, grid_y1 + CInt(y * ASPECT + 0.5))
                G.DrawLine(Me.mPen, grid_x2, grid_y2, grid_x1, grid_y1 + CInt(Me.weight_pt(grid_coarse, z1, z4) * ASPECT + 0.5))
            Case 7
                y = Me.weight_pt(grid_coarse, z1, z3)
                G.DrawLine(Me.mPen, grid_x1, grid_y2, grid_x1 + y, grid_y1 + CInt(y * ASPECT + 0.5))
                G.DrawLine(Me.mPen, grid_x1, grid_y2, grid_x2, grid_y1 + CInt(Me.weight_pt(grid_coarse, z2, z3) * ASPECT + 0.5))
            Case 8
                y = Me.weight_pt(grid_coarse, z1, z3)
                G.DrawLine(Me.mPen, grid_x1, grid_y2, grid_x1 + y, grid_y1 + CInt(y * ASPECT + 0.5))
                G.DrawLine(Me.mPen, grid_x1, grid_y2, grid_x1 + Me.weight_pt(grid_coarse, z1, z2), grid_y1)
        End Select

    End Sub

#End Region

#Region " draw_d "

    ''' <summary>
    ''' The diagonal joining the two corners at C is drawn in full. A second segment leaves the same
    ''' start corner for the crossing on the other diagonal, found with weight_pt between the two
    ''' corners on opposite sides of C.
    ''' </summary>
    Private Sub draw_d(ByVal G As Graphics, ByVal grid_x1 As Integer, ByVal grid_x2 As Integer, ByVal grid_y1 As Integer, ByVal grid_y2 As Integer, ByVal grid_coarse As Integer, ByVal z1 As Double, ByVal z2 As Double, ByVal z3 As Double, ByVal z4 As Double, ByVal corner As Integer)

        'draws case d region
        'label values counter clockwise 1 to 4
        'corner is a corner that this region abuts

        Dim y As Integer

        Select Case corner
            Case CORNER_A, CORNER_C
                y = weight_pt(grid_coarse, z2, z4)
                G.DrawLine(Me.mPen, grid_x1, grid_y1, grid_x2 - y, grid_y1 + CInt(y * ASPECT + 0.5))
                G.DrawLine(Me.mPen, grid_x1, grid_y1, grid_x2, grid_y2)
            Case CORNER_B, CORNER_D
                y = weight_pt(grid_coarse, z1, z3)
                G.DrawLine(Me.mPen, grid_x2, grid_y1, grid_x1 + y, grid_y1 + CInt(y * ASPECT + 0.5))
                G.DrawLine(Me.mPen, grid_x2, grid_y1, grid_x1, grid_y2)
        End Select

    End Sub

#End Region

#Region " weight_pt "

    ''' <summary>
    ''' Returns the pixel offset from the crnr_1 end of a grid_coarse-long edge where linear
    ''' interpolation reaches C, computed as grid_coarse times |crnr_1 - C| over the sum of both
    ''' distances. For non-negative grid_coarse it always lies between 0 and grid_coarse. Example:
    ''' grid_coarse 10, C 0, crnr_1 = 1, crnr_2 = -4 gives sum 5 and offset CInt(10 * 0.2) = 2;
    ''' swapping the arguments measures from the other end and gives 8.
    ''' </summary>
    Private Function weight_pt(ByVal grid_coarse As Integer, ByVal crnr_1 As Double, ByVal crnr_2 As Double) As Integer

        'Returns the weighted average of two numbers

        Dim sum As Double
        Dim C As Double
        Dim dist1 As Double
        Dim dist2 As Double

        'C is the the value that we calculate a at.  It is what the function
        'values are compared against.
        C = CDbl(txtC.Text)

        '   calculate the distance from each corner value to C

        dist1 = Math.Abs(crnr_1 - C)
        dist2 = Math.Abs(crnr_2 - C)

        '   calculate the sum of the distances from each corner value to c

        sum = dist1 + dist2

        '    EPSILON represents an extremely small number.
        '    If sum is EPSILON or less, the corner values
        '    are extremely close to C.  Therefore, we take
        '    the weighted average of the two corner values
        '    and divide by two (i.e., the average).

        If sum <= EPSILON Then
            Return CInt(grid_coarse / 2.0)
        Else
            Return CInt(grid_coarse * (dist1 / sum))
        End If

    End Function

#End Region

#Region "TranslateMouse"

    ''' <summary>
    ''' Only left clicks are handled, and only when the axis limits pass CheckLimits and
    ''' chkCoordinates is checked. The clicked pixel becomes the new centre of the view, while the x
    ''' and y spans stay the same.
    ''' </summary>
    Private Sub TranslateMouse(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pboPlot.MouseDown
        Const nDecPlaces As Int32 = 8
        Dim X, Y As Single, XCenter, YCenter As Double

        If Not CheckLimits(txtXmin, txtXmax, txtYmin, txtYmax) Then Exit Sub
        If e.Button <> MouseButtons.Left Then Exit Sub

        If chkCoordinates.Checked = True Then
            ' The old limits go onto the undo stacks before any text box is changed, so
            ' GetFromStack can restore them.
            AddToStack(txtXmin.Text, txtXmax.Text, txtYmin.Text, txtYmax.Text)

            ' Pixels are mapped to graph coordinates. x grows with e.X from txtXmin, while y is
            ' measured down from txtYmax because screen y grows downward. With txtXmin -10,
            ' txtXmax 10 and a 400-pixel-wide box, a click at e.X 300 gives X = 20 * 300 / 400 -
            ' 10 = 5. X and Y are held as Single.
            X = Convert.ToSingle(CDec((CDbl(Me.txtXmax.Text) - CDbl(Me.txtXmin.Text)) * e.X / Me.pboPlot.Width + CDbl(Me.txtXmin.Text)))
            Y = Convert.ToSingle(CDec(-(CDbl(Me.txtYmax.Text) - CDbl(Me.txtYmin.Text)) * e.Y / Me.pboPlot.Height + CDbl(Me.txtYmax.Text)))

            ' Both centres are taken before any limit text is rewritten below; computed
            ' afterwards, they would read limits that were already shifted.
            YCenter = (CDbl(Me.txtYmax.Text) + CDbl(Me.txtYmin.Text)) * 0.5
            XCenter = (CDbl(Me.txtXmax.Text) + CDbl(Me.txtXmin.Text)) * 0.5

            ' Each limit moves by the distance from the old centre to the clicked point, so in the
            ' example XCenter 0 and X 5 give new limits -5 and 15. Values are formatted to
            ' nDecPlaces decimals and then trimmed of trailing zeros.
            Me.txtXmin.Text = FormatNumber((CDbl(Me.txtXmin.Text) + X - XCenter).ToString, nDecPlaces)
            Me.txtXmax.Text = FormatNumber((CDbl(Me.txtXmax.Text) + X - XCenter).ToString, nDecPlaces)
            Me.txtYmin.Text = FormatNumber((CDbl(Me.txtYmin.Text) + Y - YCenter).ToString, nDecPlaces)
            Me.txtYmax.Text = FormatNumber((CDbl(Me.txtYmax.Text) + Y - YCenter).ToString, nDecPlaces)

            Me.txtXmin.Text = StripTrailingZeros(txtXmin.Text)
            Me.txtXmax.Text = StripTrailingZeros(txtXmax.Text)
            Me.txtYmin.Text = StripTrailingZeros(txtYmin.Text)
            Me.txtYmax.Text = StripTrailingZeros(txtYmax.Text)

            ClearGraphics()

            ' As in the other redraw paths in this file, CheckIncC runs before the plot is drawn
            ' with True.
            If Me.chkPlot.Checked Then
                CheckIncC()
                Plot(True)
            Else
                Plot(False)
            End If

            MoveCursorToControl(Me.pboPlot)

        End If
    End Sub

#End Region

#Region " EmptyStacks "

    ''' <summary>
    ''' AddToStack and GetFromStack push and pop the four limit stacks as a set, so they are emptied
    ''' as a set too, keeping their depths equal.
    ''' </summary>
    Private Sub EmptyStacks()
        stkXmin.Empty()
        stkXmax.Empty()
        stkYmin.Empty()
        stkYmax.Empty()
    End Sub

#End Region

#Region " AddToStack "

    ''' <summary>
    ''' Undo is enabled as soon as there is something to restore. Pushing all four values keeps the
    ''' stacks at equal depth, which GetFromStack relies on.
    ''' </summary>
    Private Sub AddToStack(ByVal Xmin As String, ByVal Xmax As String, ByVal Ymin As String, ByVal Ymax As String)

        Me.btnUndo.Enabled = True

        stkXmin.Push(Xmin)
        stkXmax.Push(Xmax)
        stkYmin.Push(Ymin)
        stkYmax.Push(Ymax)

    End Sub

#End Region

#Region " GetFromStack "

    Private Sub GetFromStack()

        ' Only stkXmin's count is checked. The other three are popped on the assumption of equal
        ' depth, which holds while pushes and pops go through AddToStack and GetFromStack.
        If stkXmin.Count > 0 Then
            Me.txtXmin.Text = stkXmin.Pop
            Me.txtXmax.Text = stkXmax.Pop
            Me.txtYmin.Text = stkYmin.Pop
            Me.txtYmax.Text = stkYmax.Pop
        End If

        ' Checked after the pop, so Undo turns off once the last saved set has been restored, and
        ' also when this is called on empty stacks.
        If stkXmin.Count = 0 Then
            Me.btnUndo.Enabled = False
        End If

    End Sub

#End Region

#Region " InitializeEquation "

    ''' <summary>
    ''' A failed registration only shows the parser's error text, and the second variable is still
    ''' attempted.
    ''' </summary>
    Private Sub InitializeEquation()

        'add variable x & y for calculation

        If Not mEquation.AddVariable("x") Then MsgBox(mEquation.GetErrorMessage)
        If Not mEquation.AddVariable("y") Then MsgBox(mEquation.GetErrorMessage)
    End Sub

#End Region

#Region " EquationValid "

    ''' <summary>
    ''' Shared, so it reaches mEquation without an instance of the form. It returns False after
    ''' showing the parser's message when SetEquation rejects strEquation, and True otherwise.
    ''' </summary>
    Shared Function EquationValid(ByVal strEquation As String) As Boolean

        'if equation is valid, set equation to 'strEquation'
        'else use existing equation

        If Not mEquation.SetEquation(strEquation) Then

            MsgBox(mEquation.GetErrorMessage)
            Return False

        Else : Return True

        End If

    End Function

#End Region

#Region " mnuAxisColor_Click "

    ''' <summary>
    ''' The dialog opens preset to the current axis colour. Only OK changes the axis pen and
    ''' refreshes the plot; Cancel leaves everything unchanged.
    ''' </summary>
    Private Sub mnuAxisColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAxisColor.Click
        With ColorDialog1
            .Color = Me.mPenAxis.Color
            .AllowFullOpen = True

            If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Me.mPenAxis.Color = ColorDialog1.Color
                CheckIncC()
                RefreshPlot(True)
            End If
        End With
    End Sub

#End Region

    ''' <summary>
    ''' Saves the pen, plot background and axis colours as three 32-bit ARGB integers, 12 bytes in
    ''' that order, which is the order mnuOpenOptions reads them back. Cancelling the file dialog
    ''' exits before any file is opened.
    ''' </summary>
    Private Sub mnuSaveOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSaveOptions.Click

        Dim objFileOps As New FileOps("opt", mstrTITLE, SaveFileDialog1)

        Dim myObjectToBeSerialized As New myPenAndPlot
        myObjectToBeSerialized.myPenColor = mPen.Color
        myObjectToBeSerialized.myPlotColor = pboPlot.BackColor
        myObjectToBeSerialized.myAxisColor = mPenAxis.Color

        If Not objFileOps.GetFileSaveName() Then Exit Sub

        Me.SaveFileDialog1.FileName = objFileOps.FileName

        ' FileMode.Create replaces an existing file of the chosen name.
        Dim ostream As New System.IO.FileStream(Me.SaveFileDialog1.FileName, System.IO.FileMode.Create, System.IO.FileAccess.Write)
        Dim writer As New System.IO.BinaryWriter(ostream)
        writer.Write(myObjectToBeSerialized.myPenColor.ToArgb())
        writer.Write(myObjectToBeSerialized.myPlotColor.ToArgb())
        writer.Write(myObjectToBeSerialized.myAxisColor.ToArgb())
        writer.Flush()

        ostream.Close()
    End Sub

    ''' <summary>
    ''' Loads the three colours written by mnuSaveOptions in the same pen, background, axis order,
    ''' then applies them and redraws.
    ''' </summary>
    Private Sub mnuOpenOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpenOptions.Click


        Dim objFileOps As New FileOps("opt", mstrTITLE, OpenFileDialog1)

        If Not objFileOps.GetFileOpenName() Then Exit Sub

        OpenFileDialog1.FileName = objFileOps.FileName


        Dim istream As New System.IO.FileStream(OpenFileDialog1.FileName, System.IO.FileMode.Open, System.IO.FileAccess.Read)
        Dim reader As New System.IO.BinaryReader(istream)
        Dim myObject As New myPenAndPlot
        ' Finally closes the file even when a read fails, for example a file shorter than 12
        ' bytes, where ReadInt32 throws EndOfStreamException. That exception still leaves this
        ' handler, so no colour is applied.
        Try
            myObject.myPenColor = Color.FromArgb(reader.ReadInt32())
            myObject.myPlotColor = Color.FromArgb(reader.ReadInt32())
            myObject.myAxisColor = Color.FromArgb(reader.ReadInt32())
        Finally
            istream.Close()
        End Try




        mPen.Color = myObject.myPenColor
        pboPlot.BackColor = myObject.myPlotColor
        ' rtbColor is given the same background colour as the plot.
        Me.rtbColor.BackColor = myObject.myPlotColor
        mPenAxis.Color = myObject.myAxisColor
        Me.chkSingleColor.Checked = True

        ' CheckIncC runs only when txtIncC has text, so an empty increment box is not checked
        ' before the refresh.
        If Me.txtIncC.Text.Length <> 0 Then
            CheckIncC()
        End If

        RefreshPlot(True)
    End Sub

End Class
