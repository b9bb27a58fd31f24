Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the program's main window on one UI thread for each test, as StartModule.Main does, and
''' answers the modal dialogs that a job opens the way a user would: each answer queued with Expect
''' is given to the next dialog that shows, once. A dialog with no answer left, or any error, fails
''' the test and closes the dialogs, so that none blocks the run.
''' </summary>
Public Module Ui
    Private mThread As Thread
    Private mContext As Control
    Private mAnswers As New Queue(Of Action(Of Form))
    Private mAnswered As New HashSet(Of Form)
    Private mError As Exception
    ''' <summary>The texts of the message boxes answered in this test.</summary>
    Public Messages As New List(Of String)

    Private Const ANY_MEMBER As BindingFlags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance

    ''' <summary>
    ''' Runs body on the UI thread with a new main window, loaded from fileName when one is given.
    ''' The parser is shared by the program's one window, so each window gets a new one.
    ''' </summary>
    Public Sub Run(ByVal body As Action(Of frmImplicit), Optional ByVal fileName As String = "")
        If mThread Is Nothing Then
            Dim ready As New ManualResetEvent(False)
            mThread = New Thread(Sub()
                                     AddHandler Application.ThreadException, Sub(s, e) mError = e.Exception
                                     mContext = New Control
                                     mContext.CreateControl()
                                     Dim timer As New Windows.Forms.Timer With {.Interval = 50}
                                     AddHandler timer.Tick, AddressOf AnswerDialog
                                     timer.Start()
                                     ready.Set()
                                     Application.Run()
                                 End Sub)
            mThread.SetApartmentState(ApartmentState.STA)
            mThread.IsBackground = True
            mThread.Start()
            ready.WaitOne()
        End If
        mAnswers.Clear()
        Messages.Clear()
        mError = Nothing
        mContext.Invoke(New MethodInvoker(Sub()
                                              frmImplicit.mEquation = New EQParser
                                              StartModule.glbFileName = fileName
                                              Dim form As New frmImplicit
                                              Try
                                                  form.Show()
                                                  body(form)
                                              Catch ex As Exception
                                                  mError = If(mError, ex)
                                              Finally
                                                  form.Dispose()
                                              End Try
                                          End Sub))
        If mError IsNot Nothing Then Throw New Exception(mError.Message, mError)
        Assert.Empty(mAnswers)
    End Sub

    Public Sub Expect(ByVal ParamArray answers() As Action(Of Form))
        For Each answer As Action(Of Form) In answers
            mAnswers.Enqueue(answer)
        Next
    End Sub

    Private Sub AnswerDialog(ByVal sender As Object, ByVal e As EventArgs)
        Dim dialog As Form = Nothing
        For Each f As Form In Application.OpenForms
            If f.Modal AndAlso f.Visible Then dialog = f
        Next
        mAnswered.RemoveWhere(Function(f) Not f.Visible)
        If dialog Is Nothing Then Exit Sub
        If mError IsNot Nothing Then
            dialog.Close()
        ElseIf mAnswered.Add(dialog) Then
            If mAnswers.Count = 0 Then
                mError = New Exception("Unexpected dialog: " & dialog.Text & " " & MessageText(dialog) & " after " & String.Join("|", Messages))
                dialog.Close()
            Else
                Dim answer As Action(Of Form) = mAnswers.Dequeue()
                dialog.BeginInvoke(New MethodInvoker(Sub()
                                                         answer(dialog)
                                                         mAnswered.Remove(dialog)
                                                     End Sub))
            End If
        End If
    End Sub

    Private Function MessageText(ByVal dialog As Form) As String
        Dim text As FieldInfo = dialog.GetType().GetField("msgbox_text", ANY_MEMBER)
        If text Is Nothing Then Return ""
        Return CStr(text.GetValue(dialog))
    End Function

    ''' <summary>Clicks the button with this caption (access keys left out); a message box's text goes to Messages.</summary>
    Public Function Press(ByVal caption As String) As Action(Of Form)
        Return Sub(dialog)
                   If dialog.GetType().Name = "MessageBoxForm" Then Messages.Add(MessageText(dialog))
                   Dim found As Control() = FindAll(dialog).Where(Function(c) TypeOf c Is Button AndAlso c.Text.Replace("&", "") = caption).ToArray()
                   CType(found(0), Button).PerformClick()
               End Sub
    End Function

    ''' <summary>Types a path into a file dialog's name box and clicks Open or Save.</summary>
    Public Function FileName(ByVal path As String) As Action(Of Form)
        Return Sub(dialog)
                   FindAll(dialog).OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                   Press(If(dialog.Text = "Open", "Open", "Save"))(dialog)
               End Sub
    End Function

    Private Function FindAll(ByVal parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(FindAll(c)))
    End Function

    ''' <summary>Creates a function through File > New Function, typed as a user types it.</summary>
    Public Sub NewFunction(ByVal form As frmImplicit, ByVal equation As String, Optional ByVal comment As String = "")
        Expect(Sub(dialog)
                   Field(Of TextBox)(dialog, "txtFunction").Text = equation
                   Field(Of TextBox)(dialog, "txtComment").Text = comment
                   Press("Accept")(dialog)
               End Sub)
        Field(Of MenuItem)(form, "mnuFunctionCreate").PerformClick()
    End Sub

    Public Function Names(ByVal form As frmImplicit) As String()
        Return Field(Of ListBox)(form, "lstFunctions").Items.Cast(Of Object)().Select(Function(i) i.ToString()).ToArray()
    End Function

    ''' <summary>How many pixels of the image, or of one area of it, have this colour.</summary>
    Public Function Pixels(ByVal image As Image, ByVal color As Color, Optional ByVal area As Rectangle = Nothing) As Integer
        Dim bitmap As New Bitmap(image)
        If area.IsEmpty Then area = New Rectangle(Point.Empty, bitmap.Size)
        Dim count As Integer = 0
        For x As Integer = area.Left To area.Right - 1
            For y As Integer = area.Top To area.Bottom - 1
                If bitmap.GetPixel(x, y).ToArgb() = color.ToArgb() Then count += 1
            Next
        Next
        Return count
    End Function

    ''' <summary>Selects the first function and clicks Select and Plot.</summary>
    Public Sub SelectAndPlot(ByVal form As frmImplicit)
        Field(Of ListBox)(form, "lstFunctions").SelectedIndex = 0
        Field(Of Button)(form, "btnSelectAndPlot").PerformClick()
    End Sub

    ''' <summary>
    ''' A new path in a folder without dots: the program takes a file's name and extension from the
    ''' last dot after the last backslash.
    ''' </summary>
    Public Function TempPath(ByVal name As String) As String
        IO.Directory.CreateDirectory("/tmp/implicit-tests")
        Dim path As String = "/tmp/implicit-tests/" & name
        IO.File.Delete(path)
        Return path
    End Function

    ''' <summary>A control, menu item or field of a form, by its name in the program's code.</summary>
    Public Function Field(Of T)(ByVal owner As Object, ByVal name As String) As T
        Dim p As PropertyInfo = owner.GetType().GetProperty(name, ANY_MEMBER)
        If p IsNot Nothing Then Return CType(p.GetValue(owner), T)
        Return CType(owner.GetType().GetField(name, ANY_MEMBER).GetValue(owner), T)
    End Function

    ''' <summary>Calls one of a form's own methods, public or not.</summary>
    Public Function CallMethod(ByVal owner As Object, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Return owner.GetType().GetMethod(name, ANY_MEMBER).Invoke(owner, args)
    End Function
End Module
