''' <summary>
''' Checks the main window as it opens with no file. It has the title " Implicit", its function
''' menus, Save and Delete All are greyed, the Save tool button is off and New is on, and the plot
''' group is hidden.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub StartShowsTheMainWindowWithFunctionMenusGreyed()
        Ui.Run(Sub(form)
                   Assert.Equal(" Implicit", form.Text)
                   Assert.False(Field(Of MenuItem)(form, "mnuImplicitFunctions").Enabled)
                   Assert.False(Field(Of MenuItem)(form, "mnuSave").Enabled)
                   Assert.False(Field(Of MenuItem)(form, "mnuDeleteAll").Enabled)
                   Assert.False(Field(Of ToolBarButton)(form, "tlbSave").Enabled)
                   Assert.True(Field(Of ToolBarButton)(form, "tlbNew").Enabled)
                   Assert.False(Field(Of GroupBox)(form, "grpPlot").Visible)
               End Sub)
    End Sub
End Class
