Public Class frmFunctionEdit

    Public Shared FunctionName As TextBox
    Public Shared mblnNothingDone As Boolean
    Private mintFunctionNumber As Integer  ' Number of func in array mFunction
    Private mstrOriginalFunctionName As String  'Old Function Name  

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region " Handles "

    ''' <summary>
    ''' Needs an item selected in frmImplicit.mListBox; with none, objFunc is Nothing and ToString
    ''' throws.
    ''' </summary>
    Private Sub frmFunctionEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim intFunc As Integer
        Dim objFunc As MyFunctions
        Dim strFunc As String
        ' Get the function to be edited 
        objFunc = CType(frmImplicit.mListBox.SelectedItem, MyFunctions)
        strFunc = objFunc.ToString
        ' The name as loaded is kept so Accept can tell whether it was renamed.
        mstrOriginalFunctionName = strFunc
        intFunc = frmImplicit.GetFunctionFromName(strFunc)
        mintFunctionNumber = intFunc
        'And copy function data
        With frmImplicit.mFunction(intFunc)
            Me.txtFunction.Text = .Name
            Me.txtXMin.Text = .x_start
            Me.txtXMax.Text = .x_end
            Me.txtYMin.Text = .y_start
            Me.txtYMax.Text = .y_end
            Me.txtComment.Text = .Comment

        End With
        mblnNothingDone = True
    End Sub

    Private Sub txtArray_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtXMin.TextChanged, txtXMax.TextChanged, txtYMin.TextChanged, txtYMax.TextChanged
        txtTextBoxChanged(sender)
    End Sub

    Private Sub txtArray_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtXMin.MouseLeave, txtXMax.MouseLeave, txtYMin.MouseLeave, txtYMax.MouseLeave
        ReplaceDecimalWithZero(sender, e)
    End Sub

    Private Sub txtArray_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtXMin.KeyPress, txtXMax.KeyPress, txtYMin.KeyPress, txtYMax.KeyPress
        txtTextBoxKeyPress(sender, e)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        'Do nothing 
        mblnNothingDone = True
        Me.Close()
    End Sub

    Private Sub btnAccept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAccept.Click
        'Remove all spaces from string  ' "x+(ysinx)" = "x+(ysinx)"
        Dim i As Integer

        ' Spaces are removed before the empty check and the duplicate comparison, so input that is
        ' only spaces counts as no function.
        txtFunction.Text = RemoveSpaces(txtFunction.Text)

        If txtFunction.Text.Length = 0 Then
            ShowMessage("Please define a function.")
            txtFunction.Focus()
            Exit Sub
        End If

        ' A name that is unchanged skips the duplicate check, which would otherwise find the
        ' function itself.
        If mstrOriginalFunctionName <> txtFunction.Text Then
            'If functions are different check whether this function already exist?
            If frmImplicit.ThisFunctionExists(txtFunction.Text) Then
                ShowMessage("Function already exists.")
                txtFunction.Focus()
                Exit Sub
            End If
        End If

        'check function values are valid

        If CheckLimits(txtXMin, txtXMax, txtYMin, txtYMax) = False Then
            Exit Sub
        End If

        If frmImplicit.EquationValid(txtFunction.Text) = False Then
            txtFunction.Focus()
            Exit Sub
        End If

        'Now all is well , save the data 

        ' The edit is written back into the same slot it was loaded from in Load.
        With frmImplicit.mFunction(mintFunctionNumber)
            .Name = Me.txtFunction.Text
            .x_start = Me.txtXMin.Text
            .x_end = Me.txtXMax.Text
            .y_start = Me.txtYMin.Text
            .y_end = Me.txtYMax.Text

            'show that the function is no longer to be plotted because an item in the list box has been changed
            .Plot = False
            .Exists = True
            .Comment = Me.txtComment.Text

        End With

        ' Load List Box according to function readly to Recognised 

        frmImplicit.mListBox.Visible = False
        frmImplicit.mListBox.Items.Clear()          'reload the function list with recog functions 
        ' Only the first 15 entries of mFunction are listed, in array order.
        For i = 0 To frmImplicit.MAXIMUM_NUMBER_OF_FUNCTIONS - 1
            If frmImplicit.mFunction(i).Exists = True Then
                frmImplicit.mListBox.Items.Add(New MyFunctions(frmImplicit.mFunction(i).Name)) 'list box contains only recognised functions with colours
            End If
        Next
        frmImplicit.mListBox.Visible = True
        ' The rebuilt list always selects its first item, not the function just edited.
        frmImplicit.mListBox.SelectedIndex = 0

        frmImplicit.mListBox.Focus()

        ' This is the only place that clears the flag, so the caller sees True unless Accept ran
        ' to the end.
        mblnNothingDone = False
        Me.Close()  'all is well, so close the form

    End Sub

    Private Sub ShowMessage(ByVal Message As String)
        MsgBox(Message, MsgBoxStyle.Information, frmImplicit.mstrTITLE)
    End Sub

#End Region

#Region " Handles "

    Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click
        Dim frmList As New frmFunctionList

        ' Shares this text box through a Shared field so frmFunctionList can reach it.
        FunctionName = Me.txtFunction

        frmFunctionList.mblnIsCreating = False
        frmList.ShowDialog(Me)
        frmList.Dispose()
    End Sub

#End Region

End Class
