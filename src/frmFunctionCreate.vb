Option Strict On
Option Explicit On 

Public Class frmFunctionCreate
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One field is shared by all instances of this dialog.
    ''' </summary>
    Public Shared FunctionName As System.Windows.Forms.TextBox

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub frmFunctionCreate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' This starts True, so any close other than a successful accept reports nothing done.
        frmFunctionEdit.mblnNothingDone = True
        ' The dialog must be shown with an owner, or this line throws.
        Me.Icon = Me.Owner.Icon
    End Sub
    Private Sub txtArray_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtXMin.TextChanged, txtYMin.TextChanged, txtXMax.TextChanged, txtYMax.TextChanged
        'limit length and ensure that the first enterred character is not a minus sign
        Common.txtTextBoxChanged(sender)
    End Sub
    Private Sub txtArray_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtXMin.MouseLeave, txtYMin.MouseLeave, txtYMax.MouseLeave, txtXMax.MouseLeave
        'user may leave text box and return with cursor at any imaginable position
        'therefore it is safer and clearer to catch text changed events rather than key events
        'next problem is that two events can be thrown on one change
        '(1) when users enters a character not in this control's collection the text box text changes event fires and
        'then the second change program is thrown when users enter's a character in this collection
        'therefore my first change will throw the text changed event and the second change will throw the keyup event
        'using the MouseLeave should catch all these double changes and may catch some single ones that the text changed catches first 

        Common.ReplaceDecimalWithZero(sender, e)


    End Sub
    Private Sub txtArray_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtXMin.KeyPress, txtYMin.KeyPress, txtYMax.KeyPress, txtXMax.KeyPress
        Common.txtTextBoxKeyPress(sender, e)
        'ensures thast the minus sign or decimal point cannot be entered twice of at an invalid position
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        frmFunctionEdit.mblnNothingDone = True
        Me.Close()
    End Sub

    Private Sub btnAccept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAccept.Click

        ' Spaces are stripped and the text is lowercased before the duplicate check, so "X^2 + Y"
        ' and "x^2+y" count as the same function. The cleaned text is also what gets evaluated and
        ' stored.
        txtFunction.Text = StringManipulation.RemoveSpaces(txtFunction.Text)
        txtFunction.Text = txtFunction.Text.ToLower

        If txtFunction.Text.Length = 0 Then
            ShowMessage("Please define a function.")
            txtFunction.Focus()
            Exit Sub
        End If
        ' The checks run in a fixed order: empty, duplicate, window limits, then evaluation. Each
        ' failure exits before anything is added.
        If frmImplicit.ThisFunctionExists(txtFunction.Text) Then
            ShowMessage("Function already exists.")
            txtFunction.Focus()
            Exit Sub
        End If
        If Common.CheckLimits(txtXMin, txtXMax, txtYMin, txtYMax) = False Then
            Exit Sub
        End If

        'evaluate the function
        If frmImplicit.EquationValid(txtFunction.Text) = False Then
            txtFunction.Focus()
            Exit Sub
        End If

        ' A False result leaves the dialog open and the flag True, so the caller sees nothing
        ' done.
        If Common.AddFunction(txtFunction.Text, txtXMin.Text, txtXMax.Text, txtYMin.Text, txtYMax.Text, txtComment.Text) = False Then
            ShowMessage("No more room")
            frmFunctionEdit.mblnNothingDone = True
        Else
            frmFunctionEdit.mblnNothingDone = False
            Me.Close()
        End If

    End Sub
    Private Sub ShowMessage(ByVal Message As String)
        'this function is MsgBox with frmImplicit.mstrTITLE as title
        MsgBox(Message, MsgBoxStyle.Information, frmImplicit.mstrTITLE)
    End Sub
    Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click

        Dim frmList As New frmFunctionList
        frmFunctionList.mblnIsCreating = True
        ' This field is shared, so it holds the text box of the dialog that most recently opened
        ' the list.
        FunctionName = txtFunction
        frmList.ShowDialog(Me)
        frmList.Dispose()

    End Sub

    Private Sub txtComment_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtComment.TextChanged

    End Sub

    Private Sub txtFunction_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFunction.TextChanged

    End Sub
End Class
