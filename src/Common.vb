''' <summary>
''' Shared helpers that move user-defined functions in and out of frmImplicit.mFunction, a slot
''' table scanned up to MAXIMUM_NUMBER_OF_FUNCTIONS. AddFunction fills a free slot, and
''' DeleteFunctionClick clears the slots of the selected list items. ConstructStringToSave and
''' ConstructFunctionsFromLoad convert the table to and from Cr-separated text with six fields per
''' function. The remaining routines filter, check and normalise the numeric text boxes holding plot
''' limits, and CheckLimits puts each pair of bounds in order before they are stored.
''' mblnInitializeMenus and mstrFunctionName are shared state left for other code after an add or
''' delete.
''' </summary>
Public Class Common
    ''' <summary>
    ''' True after a successful add or delete, False when AddFunction finds no free slot.
    ''' </summary>
    Public Shared mblnInitializeMenus As Boolean

    ''' <summary>
    ''' Name of the last function that AddFunction stored successfully.
    ''' </summary>
    Public Shared mstrFunctionName As String

    Public Shared Function AddFunction(ByVal FunctionName As String, ByVal XMin As String, ByVal XMax As String, ByVal YMin As String, ByVal YMax As String, ByVal Comment As String) As Boolean

        Dim index As Integer = frmImplicit.GetFreeFunction()
        ' A -1 from GetFreeFunction means there is no free slot, so the table is left unchanged.
        If (index = -1) Then
            mblnInitializeMenus = False
            Return False
        End If

        With frmImplicit.mFunction(index)
            .Name = FunctionName
            .x_start = XMin
            .x_end = XMax
            .y_start = YMin
            .y_end = YMax
            .Plot = False
            .Exists = True
            .Comment = Comment
        End With

        mblnInitializeMenus = True

        mstrFunctionName = FunctionName

        Return True
    End Function

    ''' <summary>
    ''' Emits six Cr-terminated fields for each existing slot, in the same order that
    ''' ConstructFunctionsFromLoad reads them. Empty slots are skipped, so after a reload the
    ''' functions sit packed from slot 0. With no existing function the result is Nothing, because
    ''' ConstructString is never assigned.
    ''' </summary>
    Public Shared Function ConstructStringToSave() As String
        Dim ConstructString As String
        Dim i As Integer
        i = 0
        Do
            With frmImplicit.mFunction(i)
                If .Exists Then
                    ConstructString = ConstructString + .Name + ControlChars.Cr
                    ConstructString = ConstructString + .x_start + ControlChars.Cr
                    ConstructString = ConstructString + .x_end + ControlChars.Cr
                    ConstructString = ConstructString + .y_start + ControlChars.Cr
                    ConstructString = ConstructString + .y_end + ControlChars.Cr
                    ConstructString = ConstructString + .Comment + ControlChars.Cr
                End If
            End With
            i = i + 1
        Loop Until i = frmImplicit.MAXIMUM_NUMBER_OF_FUNCTIONS

        Return ConstructString

    End Function

    ''' <summary>
    ''' Walks the Cr-separated pieces, with i as the field position within a record (0 to 5) and j
    ''' as the target slot. For example, the six pieces "f", "-1", "1", "-2", "2" and "c" fill slot
    ''' 0, and the sixth piece moves j to 1.
    ''' </summary>
    Public Shared Sub ConstructFunctionsFromLoad(ByVal strLoad As String)

        '---Take the string read in, and set the correct values for the function structures

        Dim arrDelimiter() As Char = {ControlChars.Cr}
        Dim arrLoad() As String = strLoad.Split(arrDelimiter)
        Dim i As Integer = 0
        Dim j As Integer = 0
        With frmImplicit.mFunction(j)
            .Exists = True
            .Plot = False
        End With

        Dim loadString As String

        For Each loadString In arrLoad
            Select Case i
                Case 0
                    'Name of function
                    frmImplicit.mFunction(j).Name = loadString
                Case 1
                    'x start
                    frmImplicit.mFunction(j).x_start = loadString
                Case 2
                    'x end
                    frmImplicit.mFunction(j).x_end = loadString
                Case 3
                    'y start
                    frmImplicit.mFunction(j).y_start = loadString
                Case 4
                    'y end
                    frmImplicit.mFunction(j).y_end = loadString
                Case 5
                    'comment
                    frmImplicit.mFunction(j).Comment = loadString
                    frmImplicit.mFunction(j).Exists = True
                    frmImplicit.mFunction(j).Plot = False
                    'Set up for next function
                    i = -1
                    j = j + 1
                Case Else

            End Select

            'Point to next record
            i += 1

        Next

    End Sub

    ''' <summary>
    ''' The confirmation names only the first selected function, but every selected item is cleared
    ''' and removed. mblnNothingDone on frmFunctionEdit stays True when nothing is selected or the
    ''' user answers No.
    ''' </summary>
    Public Shared Sub DeleteFunctionClick(ByVal lstSelectFunction As ListBox)

        Dim index As Integer
        Dim z As Integer

        'Initialise mblnNothingDone to True
        frmFunctionEdit.mblnNothingDone = True

        If lstSelectFunction.SelectedItems.Count > 0 Then

            'Store the current selected index
            index = lstSelectFunction.SelectedIndex

            Dim SelectedFunc As MyFunctions
            SelectedFunc = CType(lstSelectFunction.SelectedItem, MyFunctions)


            'Get function string from selected item
            Dim strFunctionName As String
            strFunctionName = SelectedFunc.ToString()

            'Returns index of the selected function
            Dim i As Integer
            i = frmImplicit.GetFunctionFromName(strFunctionName)

            Dim msg As String
            msg = "Are you sure you want to delete the function " + strFunctionName + "?"

            If (MsgBox(msg, MsgBoxStyle.YesNo, frmImplicit.mstrTITLE) = MsgBoxResult.Yes) Then

                'Confirm yes message is displayed, change mblnNothingDone value to False
                frmFunctionEdit.mblnNothingDone = False

                ' The loop bound is read once at the start. Each RemoveAt drops the item from
                ' SelectedIndices, so index 0 always points at the next selected item, whose slot
                ' is freed first.
                For z = 0 To (lstSelectFunction.SelectedIndices.Count - 1)
                    frmImplicit.InitializeFunction(frmImplicit.GetFunctionFromName(lstSelectFunction.SelectedItems(0).ToString()))
                    lstSelectFunction.Items.RemoveAt(lstSelectFunction.SelectedIndices(0))
                Next

                mblnInitializeMenus = True
                frmImplicit.InitializeFunction(i)

                'Check to see if the last function in the list box is deleted
                If lstSelectFunction.Items.Count = 0 Then
                    frmImplicit.mblnSaveNewFunctions = False
                    mblnInitializeMenus = True
                    Exit Sub
                End If

                frmImplicit.mblnSaveNewFunctions = True
                lstSelectFunction.SelectedIndex = 0

            End If
        End If
    End Sub

    ''' <summary>
    ''' Warns when a minus sign sits anywhere but first, as in "3-2" (IndexOf gives 1), but not for
    ''' "-3". The text is left as typed. An emptied box becomes "0".
    ''' </summary>
    Public Shared Sub txtTextBoxChanged(ByVal sender As Object)

        Dim t As TextBox = CType(sender, TextBox)

        If (t.Text.IndexOf("-") = -1 Or t.Text.IndexOf("-") = 0) = False Then
            MsgBox("Invalid entry")
        End If

        If t.Text.Length = 0 Then t.Text = "0"
    End Sub

    ''' <summary>
    ''' Cancels the keystroke unless it is a digit, a control key such as Backspace, or the box's
    ''' first '-' or first '.'. For example, a second '.' typed into "1.5" is dropped. The caret
    ''' position is not checked, so a '-' can land mid-text, which txtTextBoxChanged then reports.
    ''' </summary>
    Public Shared Sub txtTextBoxKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        Dim t As TextBox = CType(sender, TextBox)

        If Char.IsDigit(e.KeyChar) = False And _
           Char.IsControl(e.KeyChar) = False Then
            If (e.KeyChar = "-" And t.Text.IndexOf("-") = -1) = False Then
                If (e.KeyChar = "." And t.Text.IndexOf(".") = -1) = False Then
                    e.Handled = True
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Comparing the text with 0 converts it to Double, so "-0" and "0.00" both match and become
    ''' "0". Text that is not a number makes the conversion throw.
    ''' </summary>
    Public Shared Sub ConvertNegativeZero(ByVal txtX As TextBox)

        If txtX.Text = 0 Then
            txtX.Text = "0"
        End If

    End Sub

    ''' <summary>
    ''' Round-trips the text through Double to normalise it, so "007.50" becomes "7.5".
    ''' </summary>
    Public Shared Sub MakeNumberPretty(ByVal txtX As TextBox)
        txtX.Text = (CDbl(txtX.Text)).ToString
    End Sub

    ''' <summary>
    ''' Stops at the first failure and focuses the offending box. Empty fields are checked first,
    ''' then equal bounds, compared as numbers so that "1" and "1.0" count as equal. Only after that
    ''' are reversed bounds swapped, so x minimum 5 and maximum 2 become 2 and 5, and all four boxes
    ''' are normalised.
    ''' </summary>
    Public Shared Function CheckLimits(ByVal txtXMin As TextBox, ByVal txtXmax As TextBox, ByVal txtYMin As TextBox, ByVal txtYmax As TextBox) As Boolean

        Dim strtemp As String

        If txtXMin.Text.Length = 0 Then
            frmImplicit.ShowMessage("Please define x minimum.")
            txtXMin.Focus()
            Return False
        End If

        If txtXmax.Text.Length = 0 Then
            frmImplicit.ShowMessage("Please define x maximum.")
            txtXmax.Focus()
            Return False
        End If

        If txtYMin.Text.Length = 0 Then
            frmImplicit.ShowMessage("Please define y minimum.")
            txtYMin.Focus()
            Return False
        End If

        If txtYmax.Text.Length = 0 Then
            frmImplicit.ShowMessage("Please define y maximum.")
            txtYmax.Focus()
            Return False
        End If

        If CDbl(txtXMin.Text) = CDbl(txtXmax.Text) Then
            frmImplicit.ShowMessage("x minimum and x maximum are the same.")
            txtXMin.Focus()
            Return False
        End If

        If CDbl(txtYMin.Text) = CDbl(txtYmax.Text) Then
            frmImplicit.ShowMessage("y minimum and y maximum are the same.")
            txtYMin.Focus()
            Return False
        End If

        If CDbl(txtYMin.Text) > CDbl(txtYmax.Text) Then
            strtemp = txtYMin.Text
            txtYMin.Text = txtYmax.Text
            txtYmax.Text = strtemp
        End If

        If CDbl(txtXMin.Text) > CDbl(txtXmax.Text) Then
            strtemp = txtXMin.Text
            txtXMin.Text = txtXmax.Text
            txtXmax.Text = strtemp
        End If

        MakeNumberPretty(txtXMin)
        MakeNumberPretty(txtXmax)
        MakeNumberPretty(txtYMin)
        MakeNumberPretty(txtYmax)

        Return True

    End Function

    Public Shared Sub ReplaceDecimalWithZero(ByVal sender As Object, ByVal e As System.EventArgs)
        'Purpose: Provides validation for the add a function routine

        'Set TextBox object to sender
        Dim tb As TextBox = CType(sender, TextBox)

        ' Any text that CDbl rejects, such as an empty box or letters, falls through to the Catch
        ' below.
        Try
            'Convert the number to a double and then to a string.
            'This handles the case where the user just types a decimal
            ' point. In this case you want to convert the number
            'to 0.
            tb.Text = (CDbl(tb.Text)).ToString
            tb.Text = frmImplicit.StripTrailingZeros(tb.Text)
        Catch ex As Exception
            'Any error, set the value to 0
            tb.Text = "0"
        End Try

    End Sub


End Class
