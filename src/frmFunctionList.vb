' A picker window lists expression tokens: variables, operators, constants, parentheses and
' one-argument math functions. It appends the chosen token's text to the FunctionName box of
' frmFunctionCreate or frmFunctionEdit, depending on the shared flag mblnIsCreating. On load it
' takes its owner's icon, places itself just left of the owner and fills the list. The Select
' button, a double click and the Select menu item all go through InsertSelectedFunction, and each
' selection change sets a tooltip describing the token.
Option Strict On
Option Explicit On 

Public Class frmFunctionList

    ''' <summary>
    ''' Shared, so callers set it before showing the window. True sends tokens to the create form;
    ''' False, its default, sends them to the edit form.
    ''' </summary>
    Public Shared mblnIsCreating As Boolean

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub frmFunctionList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Owner is read here, so the form must be shown with an owner set.
        Me.Icon = Owner.Icon
        ' Puts the right edge on the owner's left edge; for example, owner Left 500 and width 200
        ' give Left 300.
        Me.Left = Owner.Left - Me.Size.Width
        Me.Top = Owner.Top
        RefreshListBox()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click

        InsertSelectedFunction()

    End Sub

    Private Sub RefreshListBox()
        ' Clearing first keeps a repeated refresh from duplicating every entry.
        lstListFunctions.Items.Clear()
        AddItemsToListbox()
    End Sub

    Private Sub AddItemsToListbox()

        ' The list stays hidden while the items are added and is shown again once all are in.
        lstListFunctions.Visible = False
        lstListFunctions.Items.Add(New MyFunctions("x"))
        lstListFunctions.Items.Add(New MyFunctions("y"))
        lstListFunctions.Items.Add(New MyFunctions("+"))
        lstListFunctions.Items.Add(New MyFunctions("-"))
        lstListFunctions.Items.Add(New MyFunctions("*"))
        lstListFunctions.Items.Add(New MyFunctions("/"))
        lstListFunctions.Items.Add(New MyFunctions("^"))
        lstListFunctions.Items.Add(New MyFunctions("pi"))
        lstListFunctions.Items.Add(New MyFunctions("e"))
        lstListFunctions.Items.Add(New MyFunctions("("))
        lstListFunctions.Items.Add(New MyFunctions(")"))
        lstListFunctions.Items.Add(New MyFunctions("abs(x)"))
        lstListFunctions.Items.Add(New MyFunctions("acos(x)"))
        lstListFunctions.Items.Add(New MyFunctions("asin(x)"))
        lstListFunctions.Items.Add(New MyFunctions("atan(x)"))
        lstListFunctions.Items.Add(New MyFunctions("ceil(x)"))
        lstListFunctions.Items.Add(New MyFunctions("cos(x)"))
        lstListFunctions.Items.Add(New MyFunctions("cosh(x)"))
        lstListFunctions.Items.Add(New MyFunctions("exp(x)"))
        lstListFunctions.Items.Add(New MyFunctions("floor(x)"))
        lstListFunctions.Items.Add(New MyFunctions("log(x)"))
        lstListFunctions.Items.Add(New MyFunctions("log10(x)"))
        lstListFunctions.Items.Add(New MyFunctions("sin(x)"))
        lstListFunctions.Items.Add(New MyFunctions("sinh(x)"))
        lstListFunctions.Items.Add(New MyFunctions("sqrt(x)"))
        lstListFunctions.Items.Add(New MyFunctions("tan(x)"))
        lstListFunctions.Items.Add(New MyFunctions("tanh(x)"))
        lstListFunctions.Visible = True
        ' Selecting item 0 means SelectedItem is set before any insert, and the resulting
        ' SelectedIndexChanged event gives the list its first tooltip.
        lstListFunctions.SelectedIndex = 0

    End Sub

    Private Sub lstListFunctions_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstListFunctions.DoubleClick

        InsertSelectedFunction()

    End Sub

    Private Sub InsertSelectedFunction()

        ' Depends on a selected item, which the load sets to index 0.
        Dim mySelectedFunction As MyFunctions = CType(lstListFunctions.SelectedItem, MyFunctions)
        Dim strFunctionName As String = mySelectedFunction.ToString

        ' The token is always added at the end of the text, not at the caret; for example, "sin("
        ' plus "x" gives "sin(x".
        If mblnIsCreating = True Then
            frmFunctionCreate.FunctionName.Text = frmFunctionCreate.FunctionName.Text & strFunctionName
        Else
            frmFunctionEdit.FunctionName.Text = frmFunctionEdit.FunctionName.Text & strFunctionName
        End If

    End Sub

    ''' <summary>
    ''' Both context menu items share this handler and are told apart by their caption text, so
    ''' renaming a caption sends it to the Else branch.
    ''' </summary>
    Private Sub mnuContextItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelect.Click, mnuHelp.Click

        Dim SelectedMenu As System.Windows.Forms.MenuItem = CType(sender, System.Windows.Forms.MenuItem)
        Dim menuName As String = SelectedMenu.Text

        Select Case menuName
            Case "Select" : InsertSelectedFunction()
            Case "Help" : MsgBox("Help")
            Case Else : MsgBox("WRONG")
        End Select
    End Sub

    Private Sub lstListFunctions_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstListFunctions.SelectedIndexChanged

        Dim mySelectedFunction As MyFunctions = CType(lstListFunctions.SelectedItem, MyFunctions)
        Dim strFunctionName As String = mySelectedFunction.ToString
        Dim strToolTip As String = ""

        ' Each case must match an item text in AddItemsToListbox exactly; an item added there
        ' without a case here gets an empty tooltip.
        Select Case strFunctionName
            Case "x" : strToolTip = "x"
            Case "y" : strToolTip = "y"
            Case "+" : strToolTip = "Plus"
            Case "-" : strToolTip = "Minus"
            Case "*" : strToolTip = "Multiply"
            Case "/" : strToolTip = "Divide"
            Case "^" : strToolTip = "Exponentiation"
            Case "pi" : strToolTip = "The number pi"
            Case "e" : strToolTip = "The number e"
            Case "(" : strToolTip = "Open parentheses"
            Case ")" : strToolTip = "Close parentheses"
            Case "abs(x)" : strToolTip = "Absolute value of x, |x|"
            Case "acos(x)" : strToolTip = "ArcCosine of x, Inverse Cosine of x"
            Case "asin(x)" : strToolTip = "ArcSine of x, Inverse Sine of x"
            Case "atan(x)" : strToolTip = "ArcTangent of x, Inverse Tangent of x"
            Case "ceil(x)" : strToolTip = "Ceiling of x, the smallest integer greater than or equal to x"
            Case "cos(x)" : strToolTip = "Cosine of x, with x in radians"
            Case "cosh(x)" : strToolTip = "Hyperbolic Cosine of x"
            Case "exp(x)" : strToolTip = "Exponential of x, e^x"
            Case "floor(x)" : strToolTip = "Floor of x, the largest integer less than or equal to x"
            Case "log(x)" : strToolTip = "Natural logarithm of x, ln(x)"
            Case "log10(x)" : strToolTip = "Logarithm of x to the base 10"
            Case "sin(x)" : strToolTip = "Sine of x, with x in radians"
            Case "sinh(x)" : strToolTip = "Hyperbolic Sine of x"
            Case "sqrt(x)" : strToolTip = "Square root of x"
            Case "tan(x)" : strToolTip = "Tangent of x, with x in radians"
            Case "tanh(x)" : strToolTip = "Hyperbolic Tangent of x"
            Case Else : strToolTip = ""
        End Select

        ' The tooltip belongs to the whole list box rather than to one item, so it always
        ' describes the current selection.
        ToolTip1.SetToolTip(lstListFunctions, strToolTip)

    End Sub
End Class

''' <summary>
''' Wraps one token's text; the list box shows and inserts it through ToString.
''' </summary>
Public Class MyFunctions

    Public Property FunctionName() As String
        Set(ByVal Value As String)
            _FunctionName = Value
        End Set
        Get
            Return _FunctionName
        End Get
    End Property

    Private _FunctionName As String

    Sub New(ByVal FunctionName As String)
        Me.FunctionName = FunctionName
    End Sub

    ''' <summary>
    ''' The list box displays each item by its ToString, so this return value is both the visible
    ''' entry and the text InsertSelectedFunction appends.
    ''' </summary>
    Overrides Function ToString() As String
        Return FunctionName
    End Function
End Class
