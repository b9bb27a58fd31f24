''' <summary>
''' String stack kept in an array that ReDim Preserve resizes by one element on every Push and Pop.
''' Count returns the logical size.
''' </summary>
Public Class clsStack

    Private DataStack() As String
    Private lStackSize As Integer

    Public ReadOnly Property Count() As Integer
        Get
            Return lStackSize
        End Get
    End Property

    Public Function Pop() As String
        Pop = Top()
        lStackSize = lStackSize - 1
        ReDim Preserve DataStack(lStackSize)
    End Function

    Public Sub Push(ByVal Data As String)
        ReDim Preserve DataStack(lStackSize)
        DataStack(lStackSize) = Data
        lStackSize = lStackSize + 1
    End Sub

    ''' <summary>
    ''' Returns an empty string instead of throwing when the stack is empty.
    ''' </summary>
    Public Function Top() As String
        If lStackSize > 0 Then
            Top = DataStack(lStackSize - 1)
        Else
            Top = ""
        End If
    End Function

    Public Sub Empty()
        While lStackSize > 0
            Pop()
        End While
    End Sub
End Class
