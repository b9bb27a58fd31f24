''' <summary>
''' The rules that the jobs rest on: limit checks, number clean-up and reading an .imw text.
''' </summary>
Public Class RuleTests

    <Fact>
    Public Sub CheckLimitsRefusesEmptyAndEqualLimitsAndSwapsReversedOnes()
        Ui.Run(Sub(form)
                   Dim boxes As TextBox() = {New TextBox With {.Text = ""}, New TextBox With {.Text = "1"}, New TextBox With {.Text = "2"}, New TextBox With {.Text = "2"}}
                   ' Three OK answers are queued, one for each refused call below, in that order.
                   Expect(Press("OK"), Press("OK"), Press("OK"))
                   ' An empty x minimum is refused, and only its message is shown for this call.
                   Assert.False(Common.CheckLimits(boxes(0), boxes(1), boxes(2), boxes(3)))
                   boxes(0).Text = "1"
                   Assert.False(Common.CheckLimits(boxes(0), boxes(1), boxes(2), boxes(3)))
                   boxes(1).Text = "-2"
                   ' The x limits, 1 and -2, now differ, so the call is refused because the y
                   ' limits are both 2.
                   Assert.False(Common.CheckLimits(boxes(0), boxes(1), boxes(2), boxes(3)))
                   Assert.Equal({"Please define x minimum.", "x minimum and x maximum are the same.", "y minimum and y maximum are the same."}, Messages)
                   boxes(2).Text = "5"
                   boxes(3).Text = "007.50"
                   ' With y limits of 5 and 007.50 the check passes. It swaps x to -2 and 1 and
                   ' rewrites 007.50 as 7.5.
                   Assert.True(Common.CheckLimits(boxes(0), boxes(1), boxes(2), boxes(3)))
                   Assert.Equal({"-2", "1", "5", "7.5"}, boxes.Select(Function(b) b.Text))
               End Sub)
    End Sub

    <Fact>
    Public Sub StripTrailingZerosDropsZerosOnlyAfterADecimalPoint()
        ' A point left bare is dropped along with the zeros: "3.00000000" gives "3", while "100"
        ' keeps its zeros because it has no point.
        Assert.Equal("2.5", frmImplicit.StripTrailingZeros("2.50000000"))
        Assert.Equal("3", frmImplicit.StripTrailingZeros("3.00000000"))
        Assert.Equal("100", frmImplicit.StripTrailingZeros("100"))
    End Sub

    <Fact>
    Public Sub ConstructFunctionsFromLoadFillsOneSlotForEachSixLines()
        ' Resets the shared function slots so that only this load fills them.
        frmImplicit.InitializeFunctions()
        ' Each function takes six lines: name, x start, x end, y start, y end and comment. The two
        ' empty lines close the second function with an empty comment.
        Common.ConstructFunctionsFromLoad(String.Join(vbCr, {"x+y", "-1", "1", "-2", "2", "a", "x*y", "-3", "3", "-4", "4", "", ""}))
        Assert.Equal({"x+y", "x*y"}, frmImplicit.mFunction.Where(Function(f) f.Exists).Select(Function(f) f.Name))
        Assert.Equal({"-3", "3", "-4", "4", ""}, {frmImplicit.mFunction(1).x_start, frmImplicit.mFunction(1).x_end, frmImplicit.mFunction(1).y_start, frmImplicit.mFunction(1).y_end, frmImplicit.mFunction(1).Comment})
        Assert.Equal("a", frmImplicit.mFunction(0).Comment)
    End Sub
End Class
