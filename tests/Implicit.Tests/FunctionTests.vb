''' <summary>
''' Creating, listing, editing, deleting, opening and saving functions, through the main window's
''' menus and buttons and the dialogs they open.
''' </summary>
Public Class FunctionTests

    ''' <summary>
    ''' Each function takes six CR-ended lines: equation, x start, x end, y start, y end, comment.
    ''' The second function's comment is empty, but its line is still ended.
    ''' </summary>
    Private Const TWO_FUNCTIONS As String = "x^2+y^2" & vbCr & "-10" & vbCr & "10" & vbCr & "-10" & vbCr & "10" & vbCr & "circles" & vbCr &
                                             "x*y" & vbCr & "-2" & vbCr & "2" & vbCr & "-3" & vbCr & "3" & vbCr & "" & vbCr

    <Fact>
    Public Sub NewFunctionIsListedByItsName()
        Ui.Run(Sub(form)
                   ' The name is listed in lower case with the spaces removed.
                   NewFunction(form, "X^2 + Y^2")
                   Assert.Equal({"x^2+y^2"}, Names(form))
                   ' The functions menu is enabled once a function exists; after Delete All below
                   ' it is disabled again.
                   Assert.True(Field(Of MenuItem)(form, "mnuImplicitFunctions").Enabled)
               End Sub)
    End Sub

    <Fact>
    Public Sub NewFunctionRefusesEmptyDuplicateAndInvalidEquationsAndStopsAtFifteen()
        Ui.Run(Sub(form)
                   NewFunction(form, "x+y")
                   For Each refused As String In {"", "x+y", "x^"}
                       ' For each refused text, the dialog handler types it and presses Accept,
                       ' which raises a message box answered by the queued OK. Cancel then closes
                       ' the dialog without adding anything.
                       Expect(Sub(dialog)
                                  Field(Of TextBox)(dialog, "txtFunction").Text = refused
                                  Press("Accept")(dialog)
                                  Press("Cancel")(dialog)
                              End Sub, Press("OK"))
                       Field(Of MenuItem)(form, "mnuFunctionCreate").PerformClick()
                   Next
                   ' The refusals are, in order: an empty text, a duplicate of "x+y", and "x^",
                   ' which ends where an operand was due.
                   Assert.Equal({"Please define a function.", "Function already exists.", "A number, variable or function is missing at position 3."}, Messages)
                   ' Fourteen more functions join "x+y", making 15. At that count both the create
                   ' menu item and the New toolbar button are disabled.
                   For i As Integer = 2 To 15
                       NewFunction(form, "x+" & i)
                   Next
                   Assert.Equal(15, Names(form).Length)
                   Assert.False(Field(Of MenuItem)(form, "mnuFunctionCreate").Enabled)
                   Assert.False(Field(Of ToolBarButton)(form, "tlbNew").Enabled)
               End Sub)
    End Sub

    <Fact>
    Public Sub RecognizedFunctionsAreAppendedToTheCreateDialog()
        Ui.Run(Sub(form)
                   ' btnView opens the list dialog served by the second handler. It appends sin(x)
                   ' through the Select button, "+" through a double-click and x through the menu
                   ' item, giving "2*sin(x)+x". The create dialog is then cancelled, so no
                   ' function is added.
                   Expect(Sub(dialog)
                              Field(Of TextBox)(dialog, "txtFunction").Text = "2*"
                              Field(Of Button)(dialog, "btnView").PerformClick()
                              Assert.Equal("2*sin(x)+x", Field(Of TextBox)(dialog, "txtFunction").Text)
                              Press("Cancel")(dialog)
                          End Sub,
                          Sub(list)
                              Dim items As ListBox = Field(Of ListBox)(list, "lstListFunctions")
                              items.SelectedIndex = items.FindStringExact("sin(x)")
                              Press("Select")(list)
                              items.SelectedIndex = items.FindStringExact("+")
                              CallMethod(items, "OnDoubleClick", EventArgs.Empty)
                              items.SelectedIndex = items.FindStringExact("x")
                              Field(Of MenuItem)(list, "mnuSelect").PerformClick()
                              Press("Close")(list)
                          End Sub)
                   Field(Of MenuItem)(form, "mnuFunctionCreate").PerformClick()
                   Assert.Empty(Names(form))
               End Sub)
    End Sub

    <Fact>
    Public Sub EditLoadsTheFunctionAndWritesItBack()
        Ui.Run(Sub(form)
                   NewFunction(form, "x^2+y^2", "circles")
                   NewFunction(form, "x*y")
                   Field(Of ListBox)(form, "lstFunctions").SelectedIndex = 0
                   ' The edit dialog opens filled with the selected function and its comment. The
                   ' list dialog appends "-" and "x" to the equation, and the new x minimum is
                   ' written back too.
                   Expect(Sub(dialog)
                              Assert.Equal("x^2+y^2", Field(Of TextBox)(dialog, "txtFunction").Text)
                              Assert.Equal("circles", Field(Of TextBox)(dialog, "txtComment").Text)
                              Field(Of TextBox)(dialog, "txtXMin").Text = "-5"
                              Field(Of Button)(dialog, "btnView").PerformClick()
                              Press("Accept")(dialog)
                          End Sub,
                          Sub(list)
                              Dim items As ListBox = Field(Of ListBox)(list, "lstListFunctions")
                              items.SelectedIndex = items.FindStringExact("-")
                              Press("Select")(list)
                              items.SelectedIndex = items.FindStringExact("x")
                              Press("Select")(list)
                              Press("Close")(list)
                          End Sub)
                   Field(Of Button)(form, "btnEdit").PerformClick()
                   Assert.Equal({"x^2+y^2-x", "x*y"}, Names(form))
                   ' The limits are kept as strings exactly as typed.
                   Assert.Equal("-5", frmImplicit.mFunction(0).x_start)
                   Assert.Equal("circles", frmImplicit.mFunction(0).Comment)
                   Field(Of ListBox)(form, "lstFunctions").SelectedIndex = 1
                   ' Editing the second function into a copy of the first is refused, and both
                   ' names stay as they were.
                   Expect(Sub(dialog)
                              Field(Of TextBox)(dialog, "txtFunction").Text = "x^2+y^2-x"
                              Press("Accept")(dialog)
                              Press("Cancel")(dialog)
                          End Sub, Press("OK"))
                   Field(Of MenuItem)(form, "mnuFunctionEdit").PerformClick()
                   Assert.Equal({"Function already exists."}, Messages)
                   Assert.Equal({"x^2+y^2-x", "x*y"}, Names(form))
               End Sub)
    End Sub

    <Fact>
    Public Sub DeleteOneFreesItsSlotAndDeleteAllClearsEverything()
        Ui.Run(Sub(form)
                   NewFunction(form, "x+y")
                   NewFunction(form, "x*y")
                   Field(Of ListBox)(form, "lstFunctions").SelectedIndex = 0
                   Expect(Press("Yes"))
                   ' Deleting leaves slot 0 empty, with Exists set to False, instead of moving
                   ' "x*y" into it.
                   Field(Of Button)(form, "btnDelete").PerformClick()
                   Assert.Equal({"x*y"}, Names(form))
                   Assert.False(frmImplicit.mFunction(0).Exists)
                   Expect(Press("Yes"))
                   Field(Of MenuItem)(form, "mnuDeleteAll").PerformClick()
                   Assert.Empty(Names(form))
                   Assert.False(frmImplicit.AnyFunctionsExist())
                   Assert.False(Field(Of MenuItem)(form, "mnuImplicitFunctions").Enabled)
                   Assert.Equal({"Are you sure you want to delete the function x+y?", "Are you sure you want to delete all implicit functions?"}, Messages)
               End Sub)
    End Sub

    <Fact>
    Public Sub SavedFunctionsOpenAgainWithTheirLimitsAndComments()
        Dim path As String = TempPath("saved.imw")
        IO.File.WriteAllText(TempPath("other.imw"), "x-y" & vbCr & "-1" & vbCr & "1" & vbCr & "-1" & vbCr & "1" & vbCr & "" & vbCr)
        Ui.Run(Sub(form)
                   ' The title shows the opened path without its extension, after a leading space.
                   Expect(FileName("/tmp/implicit-tests/other.imw"))
                   Field(Of MenuItem)(form, "mnuOpen").PerformClick()
                   Assert.Equal({"x-y"}, Names(form))
                   Assert.Equal(" Implicit (File: /tmp/implicit-tests/other)", form.Text)
                   ' The list is cleared first, with Yes confirming, so that the save below writes
                   ' only the two new functions.
                   Expect(Press("Yes"))
                   Field(Of MenuItem)(form, "mnuDeleteAll").PerformClick()
                   NewFunction(form, "x^2+y^2", "circles")
                   NewFunction(form, "x*y")
                   ' The second function's limits are set directly on mFunction rather than
                   ' through the dialog, and are later saved as these strings.
                   frmImplicit.mFunction(1).x_start = "-2"
                   frmImplicit.mFunction(1).x_end = "2"
                   frmImplicit.mFunction(1).y_start = "-3"
                   frmImplicit.mFunction(1).y_end = "3"
                   Expect(FileName(path))
                   Field(Of MenuItem)(form, "mnuSave").PerformClick()
                   Assert.Equal(" Implicit (File: /tmp/implicit-tests/saved)", form.Text)
                   ' The saved text matches TWO_FUNCTIONS character for character, including the
                   ' CR after the last comment.
                   Assert.Equal(TWO_FUNCTIONS, IO.File.ReadAllText(path))
                   ' Opening while functions exist asks whether to delete them first; answering
                   ' Yes replaces both with the file's single "x-y".
                   Expect(FileName("/tmp/implicit-tests/other.imw"), Press("Yes"))
                   Field(Of MenuItem)(form, "mnuOpen").PerformClick()
                   Assert.Equal({"x-y"}, Names(form))
                   Assert.Equal("Implicit functions already exist.  Do you want to delete them before loading the new ones?", Messages.Last())
               End Sub)
    End Sub

    <Fact>
    Public Sub StartWithAFileListsItsFunctions()
        Dim path As String = TempPath("start.imw")
        IO.File.WriteAllText(path, TWO_FUNCTIONS)
        ' The path passed to Ui.Run is loaded before the test body runs, the same way that Open
        ' loads a file.
        Ui.Run(Sub(form)
                   Assert.Equal({"x^2+y^2", "x*y"}, Names(form))
                   Assert.Equal("circles", frmImplicit.mFunction(0).Comment)
                   Assert.Equal("-3", frmImplicit.mFunction(1).y_start)
                   Assert.Equal(" Implicit (File: /tmp/implicit-tests/start)", form.Text)
               End Sub, path)
    End Sub

    <Fact>
    Public Sub OpenRefusesAFileOfAnotherExtensionAndTakesTheOneAfterTheLastDot()
        Dim path As String = TempPath("functions.txt")
        IO.File.WriteAllText(path, TWO_FUNCTIONS)
        IO.File.WriteAllText(TempPath("plot.v1.imw"), TWO_FUNCTIONS)
        Ui.Run(Sub(form)
                   ' A .txt file is refused with a message box answered by OK, and the list stays
                   ' empty.
                   Expect(FileName(path), Press("OK"))
                   Field(Of MenuItem)(form, "mnuOpen").PerformClick()
                   Assert.Equal({"Not a valid file."}, Messages)
                   Assert.Empty(Names(form))
                   ' Only the text after the last dot is checked as the extension, so
                   ' "plot.v1.imw" is accepted and the title keeps ".v1".
                   Expect(FileName("/tmp/implicit-tests/plot.v1.imw"))
                   Field(Of MenuItem)(form, "mnuOpen").PerformClick()
                   Assert.Equal({"x^2+y^2", "x*y"}, Names(form))
                   Assert.Equal(" Implicit (File: /tmp/implicit-tests/plot.v1)", form.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub ExitAsksToSaveUnsavedFunctions()
        Ui.Run(Sub(form)
                   NewFunction(form, "x+y")
                   SelectAndPlot(form)
                   Dim xMin As TextBox = Field(Of TextBox)(form, "txtXmin")
                   xMin.Focus()
                   ' With the x-min box focused, ProcessCmdKey returns False for Ctrl+X, so the
                   ' box does not claim that key itself.
                   Assert.False(CBool(CallMethod(xMin, "ProcessCmdKey", New Message(), Keys.Control Or Keys.X)))
                   ' Yes confirms the exit and No declines the save offer. The form is then hidden
                   ' without any file being written.
                   Expect(Press("Yes"), Press("No"))
                   Field(Of Button)(form, "btnExit").PerformClick()
                   Assert.Equal({"Are you sure you want to exit?", "Do you want to save your implicit functions before exiting?"}, Messages)
                   Assert.False(form.Visible)
               End Sub)
    End Sub
End Class
