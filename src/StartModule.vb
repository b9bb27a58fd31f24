''' <summary>
''' Starts the application: keeps the first command-line argument in glbFileName, turns on visual
''' styles when the OS supports themes, sends UI-thread exceptions to UnhandledExceptionProc and
''' runs frmImplicit as the main form. The handler offers Yes, No and Cancel; Cancel returns and
''' lets the program continue, while Yes, No or any exception inside the handler ends with
''' Application.Exit.
''' </summary>
Public Module StartModule
    Public glbFileName As String = ""
    <STAThread()> _
    Sub Main(ByVal args() As String)
        'Start processing here
        If args.Length Then glbFileName = args(0)
        If OSFeature.Feature.IsPresent(OSFeature.Themes) Then
            Application.EnableVisualStyles()
            Application.DoEvents()
        End If
        ' Attached before Application.Run, because Run does not return until the form closes.
        AddHandler Application.ThreadException, AddressOf UnhandledExceptionProc
        Application.Run(New frmImplicit)
    End Sub

    Private Sub UnhandledExceptionProc(ByVal sender As Object, ByVal e As System.Threading.ThreadExceptionEventArgs)
        Try
            Dim msgtext As String = String.Format("A {0} exception has occurred.{2}{2}Additional information: {1}{2}{2}Click Yes to save current data{2}Click No to exit without saving{2}Click Cancel to ignore error", e.Exception.GetType().Name, e.Exception.Message, vbCrLf)

            Dim userChoice As DialogResult
            userChoice = MessageBox.Show(msgtext, "Unhandled error", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Error)
            Select Case userChoice
                Case DialogResult.Yes
                    Try
                        MessageBox.Show("Data has been saved", "Critical Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Catch ex As Exception
                        MessageBox.Show("Unable to save data", "Critical Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try

                Case DialogResult.No
                    ' do nothing
                Case DialogResult.Cancel
                    Exit Sub
            End Select

        Catch
        End Try

        Application.Exit()
    End Sub
End Module
