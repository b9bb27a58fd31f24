' Option Strict On rejects implicit narrowing conversions and late binding, so every conversion
' between text, Integer and Double in this class must be written out. The class holds the main
' form's state. Shared fields hold a table of function entries, one EQParser and the selection
' state, and other classes reach them through the class name. Instance fields hold drawing state:
' a world transform, pens, bitmaps, plot sizes and four clsStack instances, one per axis bound.
' The constructor builds the base Form and then runs InitializeComponent, which fills the
' WithEvents control fields. Win32 GetDC, ReleaseDC and BitBlt are declared for working with
' device contexts directly.
Option Strict On

Imports Implicit.clsStack
Imports Implicit.EQParser

Partial Public Class frmImplicit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This is an upper bound, not a count. VB arrays run from 0 to the declared bound, so
    ''' mFunction below has 16 slots, indices 0 through 15.
    ''' </summary>
    Public Const MAXIMUM_NUMBER_OF_FUNCTIONS As Integer = 15
    ''' <summary>
    ''' Being Shared, this one table serves every instance of the form, and other classes can read
    ''' it as frmImplicit.mFunction.
    ''' </summary>
    Public Shared mFunction(MAXIMUM_NUMBER_OF_FUNCTIONS) As strFunction
    ''' <summary>
    ''' Created once when the class's shared fields initialize, not once per form, so every form
    ''' instance and outside caller uses this same parser.
    ''' </summary>
    Public Shared mEquation As New EQParser
    Public Shared mstrFunction As String
    Public Shared mblnSaveNewFunctions As Boolean
    ''' <summary>
    ''' Integer fields start at 0, which is also the first valid list index.
    ''' </summary>
    Public Shared mintSelectedItem As Integer
    ''' <summary>
    ''' Stored without a leading dot.
    ''' </summary>
    Dim mstrFileExtension As String = "imw"
    ''' <summary>
    ''' These are Shared fields rather than constants, so they can be reassigned at runtime and the
    ''' new value is seen everywhere.
    ''' </summary>
    Public Shared mstrTITLE As String = "Implicit"
    Public Shared mstrVersion As String = "1.09"
    Public Shared mstrDATE As String = "April 23, 2005"

    ''' <summary>
    ''' Created with the form and separate from the designer's ToolTip1 and ToolTip2, so changing
    ''' its text or settings leaves theirs alone.
    ''' </summary>
    Dim _pboPlotToolTip As New ToolTip

    'Graphic Variables
    Dim mblnRepaint As Boolean
    ''' <summary>
    ''' Nothing until assigned; a Matrix holds a 2-D affine transform that Graphics can apply to
    ''' everything drawn after it is set.
    ''' </summary>
    Dim World As System.Drawing.Drawing2D.Matrix
    ''' <summary>
    ''' This field shares its type's name and starts at the enum's zero value,
    ''' SmoothingMode.Default, until code sets it.
    ''' </summary>
    Dim SmoothingMode As System.Drawing.Drawing2D.SmoothingMode
    ''' <summary>
    ''' Four independent clsStack instances, one per axis bound, each created along with the form.
    ''' </summary>
    Dim stkXmin As New clsStack
    Dim stkXmax As New clsStack
    Dim stkYmin As New clsStack
    Dim stkYmax As New clsStack
    Dim mstrFunctionName As String
    ''' <summary>
    ''' Three Pen references declared in one statement; all are Nothing until assigned, so drawing
    ''' code must create them before use.
    ''' </summary>
    Dim mPen, mPenInitial, mPenAxis As Pen
    Dim mColor As Integer
    ''' <summary>
    ''' Plot width and height start at 0 until code sets them.
    ''' </summary>
    Dim GRAFWDTH As Integer
    Dim GRAFHGTH As Integer
    ''' <summary>
    ''' These are plain Dim fields rather than Const, so these numeric settings can be changed while
    ''' the form runs.
    ''' </summary>
    Dim STEPMAX As Integer = 4
    Dim DL_WIDTH As Integer = 3
    Dim mintXMAX As Integer
    Dim mintYMAX As Integer
    ''' <summary>
    ''' Just below Double.MaxValue (about 1.797E+308), so it stays a finite Double under the type's
    ''' largest value.
    ''' </summary>
    Dim MAX_DOUBLE As Double = 1.7E+308
    ''' <summary>
    ''' A small positive tolerance of 1E-9 for comparing Double results.
    ''' </summary>
    Dim EPSILON As Double = 0.000000001
    ''' <summary>
    ''' Consecutive values 0 to 3, so they can index a four-element array directly.
    ''' </summary>
    Dim CORNER_A As Integer = 0
    Dim CORNER_B As Integer = 1
    Dim CORNER_C As Integer = 2
    Dim CORNER_D As Integer = 3
    Dim ASPECT As Double = 1
    Dim mPbmp As Bitmap
    ''' <summary>
    ''' A Shared reference that is Nothing until some code assigns it; being shared, it points to
    ''' one list for all form instances.
    ''' </summary>
    Public Shared mListBox As ListBox

#Region " ImageList "

    ''' <summary>
    ''' The GDI raster-operation code passed as BitBlt's dwRop to copy source pixels straight to the
    ''' destination.
    ''' </summary>
    Private Const SRCCOPY As Integer = &HCC0020

    ''' <summary>
    ''' A separate Bitmap field from mPbmp; each holds its own image reference.
    ''' </summary>
    Private bmp As Bitmap

    ''' <summary>
    ''' A device context obtained with GetDC must be handed back with ReleaseDC for the same window
    ''' handle.
    ''' </summary>
    Private Declare Function GetDC Lib "user32" Alias "GetDC" (ByVal hwnd As Integer) As Integer

    Private Declare Function ReleaseDC Lib "user32" Alias "ReleaseDC" (ByVal hwnd As Integer, ByVal hDC As Integer) As Integer

    ''' <summary>
    ''' Copies an nWidth by nHeight block of pixels from the source DC at (xSrc, ySrc) to the
    ''' destination DC at (x, y), combined as dwRop specifies.
    ''' </summary>
    Private Declare Function BitBlt Lib "gdi32" Alias "BitBlt" (ByVal hDestDC As IntPtr, ByVal x As Integer, ByVal y As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hSrcDC As IntPtr, ByVal xSrc As Integer, ByVal ySrc As Integer, ByVal dwRop As Integer) As Integer

#End Region

#Region "Windows component generated code"

    ''' <summary>
    ''' InitializeComponent must run after the base constructor and before any control field is
    ''' used, because the WithEvents fields stay Nothing until it assigns them.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' disposing is True only on an explicit Dispose call, so the component container is disposed
    ''' only then. MyBase.Dispose runs on both paths so the form releases its own resources. The
    ''' Nothing check covers a form whose container was never created.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    ''' <summary>
    ''' WithEvents lets Handles clauses in this class attach to these controls, and assigning a new
    ''' object to one of these fields moves those handlers to the new object.
    ''' </summary>
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileExit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelpHelp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelpAbout As System.Windows.Forms.MenuItem
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuImplicitFunctions As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCredits As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOpen As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSave As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFunctionCreate As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFunctionEdit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFunctionDelete As System.Windows.Forms.MenuItem
    Friend WithEvents btnAccept As System.Windows.Forms.Button
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSelectAndPlot As System.Windows.Forms.MenuItem
    Friend WithEvents pboPlot As System.Windows.Forms.PictureBox
    Friend WithEvents mnuContextEdit As System.Windows.Forms.MenuItem
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents mnuContextDelete As System.Windows.Forms.MenuItem
    Friend WithEvents mnuContextSelectToPlot As System.Windows.Forms.MenuItem
    Friend WithEvents mnuContextSelectAndPlot As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAxisColor As System.Windows.Forms.MenuItem
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnSelectAndPlot As System.Windows.Forms.Button
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPlotColor As System.Windows.Forms.MenuItem
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents mnuRestoreDefaultValues As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOpenOptions As System.Windows.Forms.MenuItem
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents mnuSaveOptions As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents mnuBackgroundColor As System.Windows.Forms.MenuItem
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents mnuOptions As System.Windows.Forms.MenuItem
    Friend WithEvents cboZoom As System.Windows.Forms.ComboBox
    Friend WithEvents ToolTip2 As System.Windows.Forms.ToolTip
    Friend WithEvents lblYMaxGraph As System.Windows.Forms.Label
    Friend WithEvents chkPlot As System.Windows.Forms.CheckBox
    Friend WithEvents lblYMinGraph As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblXMaxGraph As System.Windows.Forms.Label
    Friend WithEvents lblXMinGraph As System.Windows.Forms.Label
    Friend WithEvents txtIncC As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnUndo As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btnZoomOut As System.Windows.Forms.Button
    Friend WithEvents btnZoomIn As System.Windows.Forms.Button
    Friend WithEvents lblXmin As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cboDecimals As System.Windows.Forms.ComboBox
    Friend WithEvents mnuHistory As System.Windows.Forms.MenuItem
    Friend WithEvents chkCoordinates As System.Windows.Forms.CheckBox
    Friend WithEvents rtbColor As System.Windows.Forms.RichTextBox
    Friend WithEvents grpVariables As System.Windows.Forms.GroupBox
    Friend WithEvents btnPlot As System.Windows.Forms.Button
    Friend WithEvents btnSelectToPlot As System.Windows.Forms.Button
    Friend WithEvents mnuSelectToPlot As System.Windows.Forms.MenuItem
    Friend WithEvents txtC As System.Windows.Forms.TextBox
    Friend WithEvents tlbOpen As System.Windows.Forms.ToolBarButton
    Friend WithEvents tlbSave As System.Windows.Forms.ToolBarButton
    Friend WithEvents tlbDeleteAll As System.Windows.Forms.ToolBarButton
    Friend WithEvents tlbNew As System.Windows.Forms.ToolBarButton
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents grpPlot As System.Windows.Forms.GroupBox
    Friend WithEvents chkSingleColor As System.Windows.Forms.CheckBox
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents lstFunctions As System.Windows.Forms.ListBox
    Friend WithEvents grpFunctions As System.Windows.Forms.GroupBox
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents mnuDeleteAll As System.Windows.Forms.MenuItem
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents mnuHideTooltips As System.Windows.Forms.MenuItem
    Friend WithEvents txtXmin As System.Windows.Forms.TextBox
    Friend WithEvents txtXmax As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtYmin As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtYmax As System.Windows.Forms.TextBox
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnHelpPlot As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents mnuRestoreDefaultWindowSize As System.Windows.Forms.MenuItem
#End Region

End Class
