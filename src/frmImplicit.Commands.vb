' Drives the main window of an implicit-function plotter, where each function f(x,y) is drawn for
' a chosen c in f(x,y) = c. At load it refuses a second running copy, sets up help, pens, bitmap
' and parser, and can open a file passed in through glbFileName. Functions live in the shared
' fixed-size array mFunction, and a slot is in use only when its Exists flag is set. Menu, toolbar
' and button handlers route into a few Start... routines that load, save, create, edit, delete and
' select functions, then rebuild menus and the list box. The caption doubles as save state: it
' shows "(File: name)" after a load or save and reverts to the bare title after changes, which is
' what OnClosing checks.
Partial Public Class frmImplicit
    Inherits System.Windows.Forms.Form

    Private Sub frmImplicit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Built here but used only on the file-name path at the end of Load, to read the file
        ' passed in through glbFileName.
        Dim FileOps1 As New FileOps(mstrFileExtension, mstrTITLE, OpenFileDialog1)

        Dim currentProcess As Process = Process.GetCurrentProcess
        Dim FileName As String = currentProcess.MainModule.ModuleName

        ' Prevent program running twice
        Dim AppName As String = System.IO.Path.GetFileNameWithoutExtension(FileName)
        ' The current process is itself in this array, so a length above one means another copy
        ' with the same executable name is running; End then stops the program before the rest of
        ' Load runs.
        Dim instances() As Process = Process.GetProcessesByName(AppName)
        If instances.Length > 1 Then
            ShowMessage(mstrTITLE & " is already running.")
            End
        End If

        ' If help file missing, disable help
        If Not System.IO.File.Exists(mstrTITLE & ".chm") Then
            ' The help file is looked up relative to the current directory, so starting from
            ' another folder also turns these three entries off.
            btnHelp.Enabled = False
            mnuHelpHelp.Enabled = False
            mnuCredits.Enabled = False
        End If

        'Set the help path
        HelpProvider1.HelpNamespace = IO.Directory.GetCurrentDirectory() & "\" & HelpProvider1.HelpNamespace
        'Set form caption
        Me.Text = " " & mstrTITLE
        'change help about text
        mnuHelpAbout.Text = String.Format("&About {0}", mstrTITLE)

        ' InitializationRoutine must run first: it clears every function slot and rebuilds the
        ' menus before the equation, pens and bitmap are set up.
        InitializationRoutine()
        InitializeEquation()
        cboDecimals.Text = "1"
        ' Nothing is plotted yet, so no redraw is wanted until a Plot button or Select And Plot
        ' sets this back to True.
        mblnRepaint = False

        'Custom colours for the colour dialog
        Static custcolors() As Integer = {RGB(255, 255, 224)}

        'increase Pen Width
        mPen = New Pen(Color.Red, 2)

        ' The red pen is for curves and the black pen for the axes; both are two pixels wide.
        mPenAxis = New Pen(Color.Black, 2)

        'Set text colour
        rtbColor.BackColor = pboPlot.BackColor

        'Initialize mColor
        mColor = -1

        'Initialize Xmax and Ymax
        mintXMAX = STEPMAX * CInt(pboPlot.Width / (DL_WIDTH * STEPMAX)) + 1
        ' Each span is the plot's pixel size measured in DL_WIDTH units, rounded by CInt to a
        ' whole number of STEPMAX blocks, times STEPMAX, plus one end point. CInt rounds halves to
        ' even, so 2.5 blocks becomes 2.
        mintYMAX = STEPMAX * CInt(pboPlot.Height / (DL_WIDTH * STEPMAX)) + 1

        'Load functions
        ColorDialog1.CustomColors = custcolors
        ' The parser's error text must be loaded before any equation is evaluated;
        ' AddFunctionsToParser then registers the custom functions.
        EQParser.LoadErrorMessages()

        InitializePrintRoutines()
        AddFunctionsToParser()

        'Initialize bitmap
        mPbmp = New Bitmap(pboPlot.Width, pboPlot.Height)

        'If file name (selected from Explorer) has been passed, load file
        If glbFileName <> "" Then
            ' glbFileName is cleared straight after use, so this file is loaded once only, even if
            ' Load logic runs again.
            FileOps1.LoadFunction(glbFileName)
            glbFileName = ""
            Dim text As String = FileOps1.TextLoad
            ' An empty result means nothing was read, and the form stays in its freshly cleared
            ' state.
            If text.Length = 0 Then
                'Do nothing
            Else
                ConstructFunctionsFromLoad(text)
                Call FillListBox()
                Call InitializeMenus()
                Call ShowFunctions()

                ' Showing the file name marks the set as saved, so OnClosing will not ask to save.
                Me.Text = " " & mstrTITLE & " (File: " & FileOps1.FileName & ")"
            End If
        End If

    End Sub

    Private Sub AddFunctionsToParser()
        ' Registers power with the parser so that a typed power(...) call is passed to the
        ' three-argument method below.
        mEquation.AddFunction("power", AddressOf power)
    End Sub

    Private Function power(ByVal base As Double, ByVal n As Double, ByVal m As Double) As Double
        ' Raises base to n and then takes the m-th root, so power(8, 2, 3) = 64 ^ (1/3) = 4. An m
        ' of zero gives an exponent of 1/0, which in Double arithmetic is infinity.
        Return (base ^ n) ^ (1 / m)
    End Function

    Private Sub FillListBox()
        ' Hidden while filling so the list is not redrawn for every item; items are added in slot
        ' order, skipping empty slots.
        lstFunctions.Visible = False
        For i As Integer = 0 To MAXIMUM_NUMBER_OF_FUNCTIONS - 1
            If mFunction(i).Exists Then
                lstFunctions.Items.Add(New MyFunctions(mFunction(i).Name))
                ' Setting SelectedIndex fires lstFunctions_SelectedIndexChanged, which rebuilds
                ' the tooltip for the first item.
                lstFunctions.SelectedIndex = 0
                lstFunctions.Focus()
            End If
        Next
        lstFunctions.Visible = True
    End Sub

    Public Shared Sub InitializeFunction(ByVal intFunction As Integer)
        With mFunction(intFunction)
            ' Limits are kept as strings so StartSelectToPlot can copy them straight into the
            ' limit text boxes; a fresh slot gets -10 to 10 on both axes.
            .Name = ""
            .x_start = "-10"
            .x_end = "10"
            .y_start = "-10"
            .y_end = "10"
            .Plot = False
            ' Clearing Exists is what frees the slot for GetFreeFunction and hides it from every
            ' search below.
            .Exists = False
            .Comment = ""
        End With
    End Sub

    Public Shared Sub InitializeFunctions()
        For intCount As Integer = 0 To MAXIMUM_NUMBER_OF_FUNCTIONS - 1
            ' Resets every slot from 0 to MAXIMUM_NUMBER_OF_FUNCTIONS - 1, so all stored functions
            ' are lost.
            InitializeFunction(intCount)
        Next
    End Sub

    Public Sub InitializeMenus()

        ' Empties the stacks that the zoom handler fills with AddToStack, so Undo cannot go back
        ' to the limits of an earlier function.
        EmptyStacks()

        'If no functions exist, don't show relevant menus'
        If AnyFunctionsExist() Then
            mnuSave.Enabled = True
            tlbSave.Enabled = True
            mnuFunctionEdit.Enabled = True
            mnuFunctionDelete.Enabled = True
            mnuSelectToPlot.Enabled = True
            mnuSelectAndPlot.Enabled = True
            mnuDeleteAll.Enabled = True
            tlbDeleteAll.Enabled = True
            mnuImplicitFunctions.Enabled = True
            grpPlot.Visible = True
            grpFunctions.Visible = True
            btnExit.Visible = True
            ' Any existing function sets the save flag, even if it came straight from a file.
            mblnSaveNewFunctions = True
        Else
            mnuSave.Enabled = False
            tlbSave.Enabled = False
            mnuFunctionEdit.Enabled = False
            mnuFunctionDelete.Enabled = False
            mnuSelectToPlot.Enabled = False
            mnuSelectAndPlot.Enabled = False
            mnuDeleteAll.Enabled = False
            tlbDeleteAll.Enabled = False
            mnuImplicitFunctions.Enabled = False
            grpPlot.Visible = False
            grpFunctions.Visible = False
            btnExit.Visible = False
            mblnSaveNewFunctions = False
            ' With no functions left there is nothing to redraw, and the caption drops any file
            ' name.
            mblnRepaint = False
            Me.Text = " " & mstrTITLE
        End If

        mnuFunctionCreate.Enabled = True
        tlbNew.Enabled = True


        ' Create is disabled only when every slot is in use, since AnyFunctionsAvailable looks for
        ' an empty slot.
        If AnyFunctionsAvailable() = False Then
            mnuFunctionCreate.Enabled = False
            tlbNew.Enabled = False
        End If

        ' Always leaves the plot group disabled and untitled, so after any menu rebuild the user
        ' must select a function again before plotting.
        FillPlotTitle()


        ClearGraphics()

    End Sub

    Private Sub FillPlotTitle()
        grpPlot.Text = " No Function Selected to Plot "
        ' Disabling the group blocks the plot controls until StartSelectToPlot enables it again.
        grpPlot.Enabled = False
    End Sub


    Private Sub InitializePrintRoutines()
        ' Records the plot box size at load time; a later resize of pboPlot does not update these
        ' values.
        GRAFWDTH = pboPlot.Width
        GRAFHGTH = pboPlot.Height
    End Sub

    ''' <summary>
    ''' Full reset used by Load, Delete All and Open: flags, selection, every function slot, menus
    ''' and list box.
    ''' </summary>
    Private Sub InitializationRoutine()
        mblnSaveNewFunctions = False
        ' A value of -1 means no list item is selected.
        mintSelectedItem = -1
        InitializeFunctions()
        InitializeMenus()
        lstFunctions.Items.Clear()
    End Sub

    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        Dim intMsgBoxOutput As Integer
        ' The prompt appears only when the caption is the bare title, meaning the functions came
        ' from neither a load nor a save, and at least one function exists. The close goes ahead
        ' whether the user answers Yes or No.
        If Me.Text = " " & mstrTITLE And AnyFunctionsExist() Then
            intMsgBoxOutput = MsgBox("Do you want to save your implicit functions before exiting?", MsgBoxStyle.YesNo, mstrTITLE)
            If intMsgBoxOutput = vbYes Then
                StartFileSave()
            End If
        End If
    End Sub

    ''' <summary>
    ''' True as soon as any slot has Exists cleared, that is, when there is room for another
    ''' function.
    ''' </summary>
    Public Shared Function AnyFunctionsAvailable() As Boolean

        Dim counter As Integer

        For counter = 0 To MAXIMUM_NUMBER_OF_FUNCTIONS - 1
            If Not mFunction(counter).Exists Then
                Return True
            End If
        Next

        Return False

    End Function

    Public Shared Function AnyFunctionsExist() As Boolean
        Dim counter As Integer

        For counter = 0 To MAXIMUM_NUMBER_OF_FUNCTIONS - 1
            If mFunction(counter).Exists Then
                Return True
            End If
        Next
        ' Finding no function also clears the save flag, so calling this check can change state.
        mblnSaveNewFunctions = False
        Return False

    End Function

    ''' <summary>
    ''' Returns the lowest empty slot index, or -1 when all MAXIMUM_NUMBER_OF_FUNCTIONS slots are in
    ''' use.
    ''' </summary>
    Public Shared Function GetFreeFunction() As Integer
        'Get next available function
        Dim counter As Integer

        For counter = 0 To MAXIMUM_NUMBER_OF_FUNCTIONS - 1
            If Not mFunction(counter).Exists Then
                Return counter
            End If
        Next

        Return -1

    End Function

    Public Shared Function GetFunctionFromName(ByVal strName As String) As Integer

        Dim blnFound As Boolean

        For intCount As Integer = 0 To MAXIMUM_NUMBER_OF_FUNCTIONS - 1
            ' Compares names only and does not look at Exists, so a cleared slot whose Name is
            ' still set can match.
            blnFound = (mFunction(intCount).Name = strName)
            If blnFound Then
                Return intCount
            End If
        Next

    End Function

    ''' <summary>
    ''' Counts the slots with Exists set, from 0 up to MAXIMUM_NUMBER_OF_FUNCTIONS.
    ''' </summary>
    Public Shared Function HowManyFunctionsExist() As Integer
        Dim intCount As Integer
        Dim intNoOfFunctions As Integer

        intNoOfFunctions = 0
        For intCount = 0 To MAXIMUM_NUMBER_OF_FUNCTIONS - 1
            If mFunction(intCount).Exists Then
                intNoOfFunctions += 1
            End If
        Next
        Return intNoOfFunctions
    End Function

    Public Shared Function ThisFunctionExists(ByVal FunctionName As String) As Boolean
        For counter As Integer = 0 To MAXIMUM_NUMBER_OF_FUNCTIONS - 1
            ' Both conditions are evaluated because And does not short-circuit; a match needs the
            ' slot in use and an exactly equal name.
            If mFunction(counter).Exists And mFunction(counter).Name = FunctionName Then
                Return True
            End If
        Next
        ' As in AnyFunctionsExist, a miss also clears the save flag.
        mblnSaveNewFunctions = False
        Return False

    End Function

    Private Sub mnuDeleteAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeleteAll.Click
        StartDeleteAll()
    End Sub

    Private Sub mnuFileExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileExit.Click
        Dim intReply As Integer
        ' Confirmation comes before Close, which then runs OnClosing and may ask a second question
        ' about saving.
        intReply = MsgBox("Are you sure you want to exit?", MsgBoxStyle.YesNo, mstrTITLE)
        If intReply = vbYes Then
            Me.Close()
        End If
    End Sub

    Private Sub mnuFileSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSave.Click
        StartFileSave()
    End Sub

    Private Sub mnuFunctionCreate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFunctionCreate.Click
        StartFunctionCreate()
    End Sub

    Private Sub mnuFunctionDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFunctionDelete.Click
        StartDeleteFunction()
    End Sub

    Private Sub mnuFunctionEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFunctionEdit.Click
        StartEditFunction()
    End Sub


    Private Sub mnuHelpAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpAbout.Click
        Dim frmAboutBox As New frmAbout()
        frmAboutBox.ShowDialog(Me)
    End Sub

    Private Sub mnuHelpHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpHelp.Click
        Help.ShowHelp(btnHelp, mstrTITLE & ".chm")
    End Sub

    Private Sub mnuOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpen.Click
        StartFileOpen()
    End Sub

    Private Sub mnuSelectToPlot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectToPlot.Click
        StartSelectToPlot()
    End Sub

    ''' <summary>
    ''' Double-clicking a list entry does the same as Select And Plot.
    ''' </summary>
    Private Sub mnuSelectAndPlot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectAndPlot.Click, lstFunctions.DoubleClick
        StartSelectAndPlot()
    End Sub

    Private Sub mnuCredits_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCredits.Click
        ' Opens the credits page inside the same compiled help file used by the other help
        ' handlers.
        Help.ShowHelp(btnHelp, mstrTITLE & ".chm", "credits.htm")
    End Sub


    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuContextDelete.Click, btnDelete.Click
        StartDeleteFunction()
    End Sub


    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuContextEdit.Click, btnEdit.Click
        StartEditFunction()
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Dim intReply As Integer
        intReply = MsgBox("Are you sure you want to exit?", MsgBoxStyle.YesNo, mstrTITLE)
        If intReply = vbYes Then
            Me.Close()
        End If
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Help.ShowHelp(btnHelp, mstrTITLE & ".chm", "function.htm")
    End Sub

    Private Sub btnHelpPlot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelpPlot.Click
        Help.ShowHelp(btnHelp, mstrTITLE & ".chm", "plot1.htm")
    End Sub


    Private Sub btnPlot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlot.Click
        ' Plotting is skipped when CheckLimits rejects the four limit boxes.
        If CheckLimits(txtXmin, txtXmax, txtYmin, txtYmax) = False Then Exit Sub
        ' Round-tripping through CDbl normalises the text, so "2.50" becomes "2.5"; parsing and
        ' formatting follow the current culture.
        txtC.Text = CDbl(txtC.Text).ToString
        Call Plot(True)
        mblnRepaint = True
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAccept.Click, btnClear.Click

        ' The two buttons are told apart by caption, so renaming the Accept button's text sends it
        ' down the Clear branch.
        If CType(sender, System.Windows.Forms.Button).Text = "&Accept" Then
            'Check that incc ok
            If txtIncC.Text.Length <> 0 Then CheckIncC()

            RefreshScreen(True)
        Else
            RefreshScreen(False)
        End If
    End Sub

    Private Sub RefreshScreen(ByVal blnPlot As Boolean)
        ' Clearing first means Plot(False) leaves an empty frame and Plot(True) draws on a blank
        ' surface.
        ClearGraphics()
        Call Plot(blnPlot)
    End Sub

    Private Sub btnSelectAndPlot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAndPlot.Click, mnuContextSelectAndPlot.Click
        StartSelectAndPlot()
    End Sub

    Private Sub btnSelectToPlot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectToPlot.Click, mnuContextSelectToPlot.Click
        StartSelectToPlot()
    End Sub

    Private Sub btnUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUndo.Click
        ' Undo takes back the limits that the zoom handler pushed with AddToStack, then redraws in
        ' the same way as a zoom.
        GetFromStack()
        ClearGraphics()

        ' The curve is drawn again only when chkPlot is ticked; otherwise only the cleared frame
        ' is redrawn.
        If chkPlot.Checked Then
            CheckIncC()
            Call Plot(True)
        Else
            Call Plot(False)
        End If
    End Sub

    Private Sub btnZoomIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZoomIn.Click, btnZoomOut.Click

        Dim dblMidX, dblMidY, dblRngX, dblRngY, dblRatioX, dblRatioY As Double
        Dim numDigits, numDigitsX, numDigitsY As Integer
        ' Zooming out stops once either span exceeds this value, and zooming in stops once either
        ' span falls below dblMinDiff.
        Dim dblMaxDiff As Double = 1000000
        Dim dblMinDiff As Double
        dblMinDiff = 0.00001

        'Check that limits not beyond values required
        If CheckLimits(txtXmin, txtXmax, txtYmin, txtYmax) = False Then Exit Sub

        ' Eight decimals are kept while formatting the new limits; StripTrailingZeros then removes
        ' the unused ones.
        numDigitsX = 8
        numDigitsY = numDigitsX
        numDigits = numDigitsX

        ' The zoom combo picks the axes: index 0 scales both, 1 only x and 2 only y. A ratio of
        ' 0.5 halves the span and 2 doubles it.
        If CType(sender, Control).Name Is "btnZoomIn" Then
            Select Case cboZoom.SelectedIndex
                Case 0
                    dblRatioX = 0.5
                    dblRatioY = 0.5
                Case 1
                    dblRatioX = 0.5
                    dblRatioY = 1
                Case 2
                    dblRatioX = 1
                    dblRatioY = 0.5
            End Select

            ' The smallest-span check comes before the limits are pushed, so a refused zoom leaves
            ' nothing to undo.
            If Math.Abs(CDbl(txtXmax.Text) - CDbl(txtXmin.Text)) < dblMinDiff Or _
                Math.Abs(CDbl(txtYmax.Text) - CDbl(txtYmin.Text)) < dblMinDiff Then
                ShowMessage("Cannot zoom in any more.")
                Exit Sub
            End If
        End If
        If CType(sender, Control).Name Is "btnZoomOut" Then
            Select Case cboZoom.SelectedIndex
                Case 0
                    dblRatioX = 2
                    dblRatioY = 2
                Case 1
                    dblRatioX = 2
                    dblRatioY = 1
                Case 2
                    dblRatioX = 1
                    dblRatioY = 2
            End Select

            If Math.Abs(CDbl(txtXmax.Text) - CDbl(txtXmin.Text)) > dblMaxDiff Or _
                Math.Abs(CDbl(txtYmax.Text) - CDbl(txtYmin.Text)) > dblMaxDiff Then
                ShowMessage("Cannot zoom out any more.")
                Exit Sub
            End If
        End If


        'First add current point to stack
        AddToStack(txtXmin.Text, txtXmax.Text, txtYmin.Text, txtYmax.Text)

        ' The new limits keep the centre and scale the half-span. For x from -10 to 10, the centre
        ' is 0 and the half-span 10, so zooming in gives -5 to 5 and zooming out gives -20 to 20.
        dblMidX = (CDbl(txtXmax.Text) + CDbl(txtXmin.Text)) * 0.5
        dblMidY = (CDbl(txtYmax.Text) + CDbl(txtYmin.Text)) * 0.5
        dblRngX = (CDbl(txtXmax.Text) - CDbl(txtXmin.Text)) * 0.5
        dblRngY = (CDbl(txtYmax.Text) - CDbl(txtYmin.Text)) * 0.5

        ' FormatNumber uses the default settings for the leading digit, parentheses and grouping,
        ' so large values may gain group separators in the text.
        txtXmin.Text = FormatNumber((dblMidX - dblRngX * dblRatioX).ToString, numDigitsX, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
        txtXmax.Text = FormatNumber((dblMidX + dblRngX * dblRatioX).ToString, numDigitsX, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
        txtYmin.Text = FormatNumber((dblMidY - dblRngY * dblRatioY).ToString, numDigitsY, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
        txtYmax.Text = FormatNumber((dblMidY + dblRngY * dblRatioY).ToString, numDigitsY, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)

        ' For example "5.00000000" becomes "5", and "2.50000000" becomes "2.5".
        txtXmin.Text = StripTrailingZeros(txtXmin.Text)
        txtXmax.Text = StripTrailingZeros(txtXmax.Text)
        txtYmin.Text = StripTrailingZeros(txtYmin.Text)
        txtYmax.Text = StripTrailingZeros(txtYmax.Text)

        ClearGraphics()
        If chkPlot.Checked = True Then
            CheckIncC()
            Call Plot(True)
        Else
            Call Plot(False)
        End If


    End Sub

    ''' <summary>
    ''' Ctrl+X is File > Exit's shortcut everywhere but in a text box, where it cuts the selected text.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        ' Returning False reports the key as not handled, so the form skips its shortcut and the
        ' focused TextBox gets Ctrl+X.
        If keyData = (Keys.Control Or Keys.X) And TypeOf ActiveControl Is TextBox Then Return False
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Private Sub txtArray_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtXmin.KeyPress, txtXmax.KeyPress, txtYmin.KeyPress, txtYmax.KeyPress, txtC.KeyPress, txtIncC.KeyPress
        txtTextBoxKeyPress(sender, e)
    End Sub

    Private Sub txtArray_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtXmin.MouseLeave, txtXmax.MouseLeave, txtYmin.MouseLeave, txtYmax.MouseLeave, txtC.MouseLeave, txtIncC.MouseLeave
        ' Runs on each of the six numeric boxes whenever the mouse leaves one.
        ReplaceDecimalWithZero(sender, e)
    End Sub

    Private Sub txtArray_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtXmin.TextChanged, txtXmax.TextChanged, txtYmin.TextChanged, txtYmax.TextChanged, txtC.TextChanged, txtIncC.TextChanged
        ' The graph corner labels follow every edit to the limit boxes, even before the limits are
        ' checked or plotted.
        txtTextBoxChanged(sender)

        lblXMinGraph.Text = txtXmin.Text
        lblXMaxGraph.Text = txtXmax.Text
        lblYMinGraph.Text = txtYmin.Text
        lblYMaxGraph.Text = txtYmax.Text
    End Sub

    ''' <summary>
    ''' Removes zeros only after a decimal point: "3.000" becomes "3." and then "3", while "100" has
    ''' no point and is returned unchanged.
    ''' </summary>
    Public Shared Function StripTrailingZeros(ByVal text As String) As String
        Dim intDecimalPlacePosition As Integer

        intDecimalPlacePosition = text.IndexOf(".")
        'No decimal point
        If intDecimalPlacePosition = -1 Then
            Return text
        End If

        'Strip out zeros
        While text.Substring(text.Length - 1, 1) = "0"
            text = text.Substring(0, text.Length - 1)
        End While

        'Strip out decimal point
        If text.Substring(text.Length - 1, 1) = "." Then
            text = text.Substring(0, text.Length - 1)
        End If

        Return text
    End Function

    Public Shared Sub ShowMessage(ByVal Message As String)
        MsgBox(Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, mstrTITLE)
    End Sub

    Private Function ReplaceAmpersand(ByVal strIn As String) As String
        ' Only an ampersand with a space on each side is replaced, and the result is used in the
        ' plot group title and the list tooltip.
        Return strIn.Replace(" & ", " &&& ")
    End Function



    Private Sub StartDeleteAll()
        Dim intMsgBoxOutput As Integer

        intMsgBoxOutput = MsgBox("Are you sure you want to delete all implicit functions?", MsgBoxStyle.YesNo)
        If intMsgBoxOutput = vbYes Then
            ' Deletion is a full reset through InitializationRoutine, with no separate file write
            ' or undo.
            InitializationRoutine()
        End If
    End Sub

    Private Sub StartDeleteFunction()

        ' DeleteFunctionClick works on the list box passed in; the shared flag
        ' frmFunctionEdit.mblnNothingDone then tells whether anything changed.
        DeleteFunctionClick(lstFunctions)
        lstFunctions.Focus()
        If frmFunctionEdit.mblnNothingDone Then Exit Sub

        ' Menus are rebuilt only when the shared mblnInitializeMenus flag is set.
        If mblnInitializeMenus Then
            InitializeMenus()
        End If

        If AnyFunctionsExist() Then
            lstFunctions.SelectedIndex = 0
        Else
            ' With nothing left, the caption drops any file name.
            Me.Text = " " & mstrTITLE
        End If
    End Sub

    Private Sub StartEditFunction()
        ShowFunctions()

        ' The rest runs only if the edit dialog reports a change through the shared
        ' mblnNothingDone flag.
        EditFunctionClick(lstFunctions)

        If frmFunctionEdit.mblnNothingDone Then
            Exit Sub
        End If


        'Something has been changed
        Call InitializeMenus()
        lstFunctions.Focus()
        ' Resets the plot group, because the edited function may no longer match what was plotted.
        FillPlotTitle()
    End Sub

    Sub EditFunctionClick(ByVal lstSelectFunction As System.Windows.Forms.ListBox)
        If lstSelectFunction.SelectedItems.Count > 0 Then
            ' The dialog is given the list box through the shared mListBox field before it opens.
            mListBox = lstSelectFunction
            Dim dlgEditFunction As New frmFunctionEdit()
            dlgEditFunction.ShowDialog()
            If frmFunctionEdit.mblnNothingDone Then Exit Sub
            ' Dropping the file name from the caption marks the functions as unsaved, so OnClosing
            ' will ask to save them.
            Me.Text = " " & mstrTITLE
        End If
    End Sub

    Sub StartFileOpen()
        Dim FileOps1 As New FileOps(mstrFileExtension, mstrTITLE, OpenFileDialog1)

        FileOps1.FileOpenAndReadText()
        Dim strFromFile As String
        strFromFile = FileOps1.TextLoad

        ' An empty text means nothing was read, for example a cancelled dialog, and the current
        ' functions are kept.
        If strFromFile.Length = 0 Then
            Exit Sub
        End If

        'Delete all the old functions before loading'
        If AnyFunctionsExist() Then
            Dim intMsgBoxOutput As Integer
            intMsgBoxOutput = MsgBox("Implicit functions already exist.  Do you want to delete them before loading the new ones?", MsgBoxStyle.YesNo)
            ' Loaded functions never merge with existing ones: the user either clears them all or
            ' the load is abandoned.
            If intMsgBoxOutput = vbYes Then
                InitializationRoutine()
            Else
                Exit Sub
            End If
        End If

        'Put all the new functions into the function class
        ConstructFunctionsFromLoad(strFromFile)

        'Fill the listbox with the functions
        Call FillListBox()
        'Sort functions out
        Call InitializeMenus()
        Call ShowFunctions()

        ' The caption now names the file, which stops OnClosing from offering to save.
        Me.Text = " " & mstrTITLE & " (File: " & FileOps1.FileName & ")"

    End Sub


    Sub StartFileSave()
        Dim FileOps1 As New FileOps(mstrFileExtension, mstrTITLE, SaveFileDialog1)

        FileOps1.TextSave = ConstructStringToSave()

        ' The save flag and caption change only when the write succeeds, so a cancelled save keeps
        ' the unsaved state.
        If FileOps1.FileSaveText() Then
            mblnSaveNewFunctions = False
            Me.Text = " " & mstrTITLE & " (File: " & FileOps1.FileName & ")"
        End If

    End Sub

    Private Sub StartFunctionCreate()
        Dim dlgCreateFunction As New frmFunctionCreate()
        ' Whether the dialog changed anything comes back through the shared flags
        ' mblnInitializeMenus and frmFunctionEdit.mblnNothingDone.
        dlgCreateFunction.ShowDialog(Me)
        If mblnInitializeMenus Then

            Call InitializeMenus()
            If Not (frmFunctionEdit.mblnNothingDone) Then
                ' The new list entry uses the name the dialog left in Common.mstrFunctionName.
                lstFunctions.Items.Add(New MyFunctions(Common.mstrFunctionName))
                'Make this function selected
                lstFunctions.SelectedIndex = 0
                lstFunctions.Focus()

                'Show title bar
                Me.Text = " " & mstrTITLE
            End If
        End If
    End Sub

    Private Sub StartSelectToPlot()
        If lstFunctions.SelectedItems.Count > 0 Then
            ' The list holds MyFunctions objects whose ToString is the function name, used to find
            ' the slot.
            Dim objFunc As MyFunctions = CType(lstFunctions.SelectedItem, MyFunctions)
            Dim strFunName As String
            Dim intFunctionNo As Integer

            strFunName = objFunc.ToString()
            mstrFunctionName = strFunName

            intFunctionNo = GetFunctionFromName(strFunName)

            grpPlot.Text = " Function: " & strFunName & " = c."

            ' Any comment is added to the group title with ampersands doubled, so it is not taken
            ' as a mnemonic.
            If mFunction(intFunctionNo).Comment <> "" Then
                grpPlot.Text = grpPlot.Text & " Comment: " & ReplaceAmpersand(mFunction(intFunctionNo).Comment)
            End If

            'Show Xmin and Xmax on screen + graph
            txtXmin.Text = mFunction(intFunctionNo).x_start
            txtXmax.Text = mFunction(intFunctionNo).x_end
            txtYmin.Text = mFunction(intFunctionNo).y_start
            txtYmax.Text = mFunction(intFunctionNo).y_end

            'Show positions of X and Yaxis
            lblXMinGraph.Text = txtXmin.Text
            lblXMaxGraph.Text = txtXmax.Text
            lblYMinGraph.Text = txtYmin.Text
            lblYMaxGraph.Text = txtYmax.Text

            'Set up the initial value of c and Incc
            txtC.Text = "0"
            ' Each newly selected function starts at c = 0 with no increment, and zoom set to both
            ' axes.
            txtIncC.Text = "0"
            cboZoom.SelectedIndex = 0

            ' Undo is disabled because the new function's limits have no zoom history yet.
            btnUndo.Enabled = False
            grpPlot.Enabled = True

            'Clear Plot window
            ClearGraphics()

            'Repaint will be re-set in Plot
            mblnRepaint = True

            'Force mcolor to get set
            mColor = -1

            ' Draws only the empty frame; the curve is drawn by Plot, Accept or Select And Plot.
            Call Plot(False)
        End If
    End Sub

    Private Sub StartSelectAndPlot()
        'Call select to plot and then plot
        StartSelectToPlot()
        ' If nothing was selected, StartSelectToPlot did nothing and the limits still in the text
        ' boxes are checked and plotted.
        If CheckLimits(txtXmin, txtXmax, txtYmin, txtYmax) = False Then Exit Sub

        txtC.Text = CDbl(txtC.Text).ToString

        'Clear Plot window
        ClearGraphics()

        'Refresh
        Call Plot(True)

        'Set variable for redrawing screen
        mblnRepaint = True

    End Sub

    Public Shared Sub ShowFunctions()
    End Sub

    Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, _
    ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick

        Dim strToolTip As String
        ' Buttons are identified by tooltip text, so changing a tooltip stops its button from
        ' doing anything here.
        strToolTip = e.Button.ToolTipText

        If strToolTip = "New Function" Then
            StartFunctionCreate()
        ElseIf strToolTip = "Open File" Then
            StartFileOpen()
        ElseIf strToolTip = "Save All Functions" Then
            StartFileSave()
        ElseIf strToolTip = "Delete All Functions" Then
            StartDeleteAll()
        End If

    End Sub
    Private Sub lstFunctions_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstFunctions.SelectedIndexChanged
        Dim objFunc As MyFunctions
        Dim intFunctionNumber As Integer
        Dim strTemp As String

        ' The event also fires when the selection is cleared, and SelectedIndex is then -1.
        If lstFunctions.SelectedIndex <= -1 Then
            Exit Sub
        End If

        objFunc = CType(lstFunctions.SelectedItem, MyFunctions)
        strTemp = objFunc.ToString
        intFunctionNumber = GetFunctionFromName(strTemp)

        ' Builds a multi-line tooltip, for example "Function: f", then "Limits: x = (-10, 10), y =
        ' (-10, 10)", then a comment line if there is one.
        strTemp = "Function: " & strTemp & _
            vbCr & "Limits: x = (" & mFunction(intFunctionNumber).x_start & _
            ", " & mFunction(intFunctionNumber).x_end + "), y = (" & _
            mFunction(intFunctionNumber).y_start & ", " & _
            mFunction(intFunctionNumber).y_end & ")"

        If mFunction(intFunctionNumber).Comment <> "" Then
            strTemp = strTemp & vbCr & "Comment: " & ReplaceAmpersand(mFunction(intFunctionNumber).Comment)
        End If

        ToolTip1.SetToolTip(lstFunctions, strTemp)

    End Sub

    ''' <summary>
    ''' Gives each plot control a short help text through the second ToolTip component, kept apart
    ''' from ToolTip1, which shows the selected function's details.
    ''' </summary>
    Private Sub ShowTooltips()

        'Toolip for Buttons
        ToolTip2.SetToolTip(btnSelectAndPlot, "Selects highlighted function and plots it.")
        ToolTip2.SetToolTip(btnSelectToPlot, "Selects highlighted function but waits for Plot to be clicked.")
        ToolTip2.SetToolTip(btnEdit, "Edits highlighted function.")
        ToolTip2.SetToolTip(btnDelete, "Deletes highlighted function.")

        'Tooltips for Plot box
        ToolTip2.SetToolTip(Label7, "The amount by which c is incremented when Plot is pressed.")
        ToolTip2.SetToolTip(txtIncC, "The amount by which c is incremented when Plot is pressed.")
        ToolTip2.SetToolTip(Label5, "The c in f(x,y) = c.")
        ToolTip2.SetToolTip(txtC, "The c in f(x,y) = c.")
        ToolTip2.SetToolTip(Label9, "Zooms and plots.")
        ToolTip2.SetToolTip(cboZoom, "Zoom horizontally, vertically, or both.")
        ToolTip2.SetToolTip(btnUndo, "Undoes zooming and centering.")
        ToolTip2.SetToolTip(btnZoomOut, "Zooms out by a factor of 2.")
        ToolTip2.SetToolTip(btnZoomIn, "Zooms in by a factor of 2.")
        ToolTip2.SetToolTip(Label1, "Shows the mouse coordinates when over the plot window.")
        ToolTip2.SetToolTip(Label6, "The number of decimals shown when ""Show coordinates"" is selected.")
        ToolTip2.SetToolTip(cboDecimals, "The number of decimals shown when ""Show coordinates"" is selected.")

        'Tooltip for buttons
        ToolTip2.SetToolTip(btnPlot, "Plots the selected function.")
        ToolTip2.SetToolTip(btnAccept, "Accepts and checks")
        ToolTip2.SetToolTip(btnClear, "Clears plot window")

    End Sub

End Class
