' Handles the plot form's color menus, pen color cycling, screen capture and printing. The color
' menu handlers change mPen, mPenAxis or the picture box background, call CheckIncC when txtIncC
' holds text, and then redraw with RefreshPlot(True). SelectColor steps mColor through a fixed
' 14-color cycle unless single-color mode is on, and reports whether the new pen color matches the
' background. Printing copies grpPlot's pixels into the shared bmp field through copyRect;
' PrintBMP then shows page setup and a print preview, and the preview draws bmp through
' PD_PrintPage.
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.ApplicationException
Imports System.Drawing.Drawing2D.Matrix
Imports System.Windows.Forms

Imports System.Drawing.Printing
Imports System.Text.RegularExpressions

Partial Public Class frmImplicit
	Inherits System.Windows.Forms.Form

#Region " MENU ITEMS -> "

#Region " strXYRange "
	Public Structure strXYRange
		Dim x1 As Double
		Dim y1 As Double
		Dim x2 As Double
		Dim y2 As Double

	End Structure
#End Region

#Region " Events -> private"


	Private Sub mnuRestoreDefaultValues_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRestoreDefaultValues.Click
		'restore default values
		pboPlot.BackColor = Color.LightYellow
		rtbColor.BackColor = Color.LightYellow
		mPen = New Pen(Color.Red, 2)
		mPenAxis = New Pen(Color.Black, 2)
		' CheckIncC converts txtIncC to a number, so it is only called when the box holds text.
		If txtIncC.Text.Length Then Call CheckIncC()
		Call RefreshPlot(True)
	End Sub
	Private Sub mnuPlotColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPlotColor.Click
		ColorDialog1.Color = mPen.Color
		ColorDialog1.AllowFullOpen = True
		If ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
			mPen.Color = ColorDialog1.Color
			chkSingleColor.Checked = True
			If txtIncC.Text.Length Then Call CheckIncC()
			Call RefreshPlot(True)
		End If
	End Sub
	Private Sub mnuBackgroundColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBackgroundColor.Click
		ColorDialog1.Color = pboPlot.BackColor
		ColorDialog1.AllowFullOpen = True
		If ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
			pboPlot.BackColor = ColorDialog1.Color
			rtbColor.BackColor = ColorDialog1.Color
			chkSingleColor.Checked = True
			If txtIncC.Text.Length Then Call CheckIncC()
			Call RefreshPlot(True)
		End If
	End Sub
	Private Sub mnuHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHistory.Click
		Help.ShowHelp(btnHelp, Me.mstrTITLE & ".chm", "history.htm")
	End Sub

#Region " Tooltips "

	'You can Hide or Show the tooltips using menu item 'mnuHideTooltips'

	Private Sub mnuHideTooltips_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHideTooltips.Click
		' A checked item means the tooltips are currently hidden, so clicking it shows them and
		' clears the check.
		If mnuHideTooltips.Checked Then
			Call ShowTooltips()
			mnuHideTooltips.Checked = False
		Else
			Call HideTooltips()
			mnuHideTooltips.Checked = True
		End If
	End Sub

#End Region

#End Region

#Region " Sub mnuRestoreDefaultWindowSize_Click"
	Private Sub mnuRestoreDefaultWindowSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRestoreDefaultWindowSize.Click
		' Or evaluates both sides, so the form is resized when either the width or the height
		' differs from 792 by 520.
		If Me.ClientRectangle.Width <> 792 Or Me.ClientRectangle.Height <> 520 Then Me.SetClientSizeCore(792, 520)
	End Sub
#End Region

#End Region

#Region " Function SelectColor() As Boolean"
	Private Function SelectColor() As Boolean
		Dim intNumberOfColors As Integer = 14

		' In single-color mode the pen keeps its current color, and the result is always True.
		If chkSingleColor.Checked Then Return True

		mColor = mColor + 1
		' At 13 the increment gives 14, which wraps to 0 and picks Red. If CheckIncC has pushed
		' mColor to -2, the increment gives -1, which falls to Case Else and picks Black.
		If mColor >= intNumberOfColors Then mColor = 0
		Select Case mColor
			Case 0 'Red
				mPen.Color = Color.Red
			Case 6 'MediumVioletRed
				mPen.Color = Color.MediumVioletRed
			Case 8 'Maroon
				mPen.Color = Color.Maroon
			Case 3 'Firebrick
				mPen.Color = Color.Firebrick
			Case 11 'DarkMagenta
				mPen.Color = Color.DarkMagenta
			Case 4 ' DarkOrchid
				mPen.Color = Color.DarkOrchid
			Case 9 ' MediumPurple
				mPen.Color = Color.MediumPurple
			Case 7 'Blue
				mPen.Color = Color.Blue
			Case 2 'DarkBlue
				mPen.Color = Color.DarkBlue
			Case 1 ' DarkGreen
				mPen.Color = Color.DarkGreen
			Case 5 ' Teal
				mPen.Color = Color.Teal
			Case 10 ' Brown
				mPen.Color = Color.Brown
			Case 12 ' SaddleBrown
				mPen.Color = Color.SaddleBrown
			Case 13 ' Black
				mPen.Color = Color.Black
			Case Else
				mPen.Color = Color.Black
		End Select

		'Check the Background color
		If pboPlot.BackColor.ToString = mPen.Color.ToString Then Return False

		Return True
	End Function
#End Region

#Region " Sub CheckIncC()"
	Private Sub CheckIncC()
		' Both the comparison and the subtraction convert the text to numbers. mColor also steps
		' back one, so the next SelectColor call returns to the previous color.
		If txtIncC.Text <> 0 Then
			txtC.Text = txtC.Text - txtIncC.Text
			mColor = mColor - 1
		End If

		rtbColor.Clear()
	End Sub
#End Region

	Private Sub chkSingleColor_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSingleColor.CheckedChanged

	End Sub
#Region " Events Buttons "
	Public Enum captureArea
		Form = 0
		Screen = 1 ' Entire screen area
		Window = 2
	End Enum
	Private WithEvents PD As PrintDocument

	Public Function CreateScreenshot(ByVal Capture As captureArea) As Bitmap '<- Tell it what to capture
		Dim g As Graphics, MyWindow As IntPtr, hDC As Integer, hwndRect As Rectangle, newMap As Bitmap
		' Dimension window region to capture
		If Capture = captureArea.Form Then
			hwndRect = New Rectangle(Me.Left, Me.Top, Me.Width, Me.Height) ' Capture from X/Y in window
		ElseIf Capture = captureArea.Screen Then
			hwndRect = Screen.PrimaryScreen.Bounds ' Capture the screen
		Else ' Otherwise, capture the limited window area
			' grpPlot.Location is relative to the form's client area, so PointToScreen converts it
			' to screen coordinates for the capture.
			hwndRect = New Rectangle(Me.PointToScreen(grpPlot.Location), grpPlot.Size)
		End If
		newMap = New Bitmap(hwndRect.Width, hwndRect.Height) ' Create a new image
		g = Graphics.FromImage(newMap) '<- To draw the screenshot
		' Get window handle to capture from window
		hDC = GetDC(0) '<- Get window reference for screen from point 0,0 (hwnd<-- 0)
		MyWindow = g.GetHdc()

		If Capture = captureArea.Form Then
			BitBlt(MyWindow.ToInt32, 0, 0, hwndRect.Width, hwndRect.Height, hDC, Me.Left, Me.Top, SRCCOPY)
		ElseIf Capture = captureArea.Screen Then ' Otherwise, just offset by the screen bounds
			' Right and Bottom serve as the width and height here, which equals the bitmap size
			' when the primary screen starts at 0,0.
			BitBlt(MyWindow.ToInt32, 0, 0, hwndRect.Right, hwndRect.Bottom, hDC, Screen.PrimaryScreen.Bounds.Left, Screen.PrimaryScreen.Bounds.Top, SRCCOPY)
		Else ' Display at the left and top of the window and capture only the requested window region size
			BitBlt(MyWindow.ToInt32, 0, 0, hwndRect.Width, hwndRect.Height, hDC, hwndRect.Left, hwndRect.Top, SRCCOPY)
		End If
		' Each borrowed device context is released before the Graphics is disposed; otherwise GDI
		' handles stay allocated.
		g.ReleaseHdc(MyWindow)
		ReleaseDC(0, hDC)
		g.Dispose()
		Return newMap
	End Function

	Private Sub btnPrintScreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
		'copy a rectangle from the group box to bmp, to print its content
		bmp = copyRect(grpPlot, New RectangleF(0, 0, grpPlot.Width(), grpPlot.Height()))
		PrintBMP()
	End Sub

	Private Sub PrintBMP()
		PD = New PrintDocument ' Create new Printer object instance
		Dim myDialog As New System.Windows.Forms.PageSetupDialog
		' PageSettings is a reference type, so the dialog edits PD.DefaultPageSettings directly
		' and opens in landscape.
		PD.DefaultPageSettings.Landscape = True
		myDialog.PageSettings = PD.DefaultPageSettings
		If myDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
			Dim oPrintDialog As New System.Windows.Forms.PrintPreviewDialog
			oPrintDialog.Document = PD
			' The preview renders pages by raising PD.PrintPage. Because PD is WithEvents, the
			' newly assigned instance is wired to PD_PrintPage.
			oPrintDialog.ShowDialog()
			oPrintDialog.Dispose()
		End If
		myDialog.Dispose()
		PD.Dispose()
	End Sub

	Private Sub PD_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PD.PrintPage
		' Draw the bitmap (screenshot) on the page.
		Dim x As Integer, y As Integer
		' Center the image within the print range specified.
		x = Math.Max(0, (e.PageSettings.Bounds.Width - bmp.Width) / 2)
		' Example: with a page width of 1100 and a bmp width of 800, x is 150. A bitmap wider than
		' the page is clamped to 0. HasMorePages is never set, so only one page is printed.
		y = Math.Max(0, (e.PageSettings.Bounds.Height - bmp.Height) / 2)
		e.Graphics.DrawImage(bmp, x, y)
	End Sub
#End Region

	Private Function copyRect(ByVal src As System.Windows.Forms.GroupBox, ByVal rect As RectangleF) As System.Drawing.Bitmap
		Dim g As Graphics = src.CreateGraphics()
		' The bitmap takes its resolution from the group box's Graphics so that the copied pixels
		' match.
		Dim ret As New Bitmap(src.Width, src.Height, g)
		Dim gNT As Graphics = Graphics.FromImage(ret)
		Dim hDC As IntPtr = g.GetHdc()
		Dim TO_hDC As IntPtr = gNT.GetHdc()
		' rect gives the source offset and size; its Single values are converted to integers for
		' BitBlt.
		BitBlt(TO_hDC, 0, 0, rect.Width, rect.Height, hDC, rect.X, rect.Y, SRCCOPY)
		' The return value is set before the cleanup so that the device contexts can still be
		' released.
		copyRect = ret
		g.ReleaseHdc(hDC)
		gNT.ReleaseHdc(TO_hDC)
		g.Dispose()
		gNT.Dispose()
	End Function

	' 
	' Declares structures used by this class
	' 
	<Serializable()> _
	Public Structure myPenAndPlot
		''' <summary>
		''' Serializable lets the .NET serializers write out this set of pen, plot and axis colors.
		''' </summary>
		Dim myPenColor As Color
		Dim myPlotColor As Color
		Dim myAxisColor As Color
	End Structure

	Public Structure strFunction
		Dim Name As String
		''' <summary>
		''' The range bounds are kept as text, not numbers.
		''' </summary>
		Dim x_start As String
		Dim x_end As String
		Dim y_start As String
		Dim y_end As String
		Dim Plot As Boolean
		Dim Exists As Boolean
		Dim Comment As String
	End Structure

End Class
