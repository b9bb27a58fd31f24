Public Class FunctionTests
    <Fact>
    Public Sub NewFunctionIsListedByItsName()
        Ui.Run(Sub(form)
                   NewFunction(form, "X^2 + Y^2")
                   Dim list As ListBox = Field(Of ListBox)(form, "lstFunctions")
                   Assert.Equal({"x^2+y^2"}, list.Items.Cast(Of Object).Select(Function(i) i.ToString()))
                   Assert.True(Field(Of MenuItem)(form, "mnuImplicitFunctions").Enabled)
               End Sub)
    End Sub
End Class
