''' <summary>
''' Wraps one user function behind an identifier so callers can evaluate it with one to five Double
''' arguments. Each SetFunction overload stores the delegate in the field for its arity and records
''' that arity in m_numParams. The EvaluateFunction overload is chosen by argument count and invokes
''' the matching field. Callers need to check m_numParams first, because invoking an arity whose
''' delegate was never set calls Nothing and throws NullReferenceException.
''' </summary>
Public Class FUNCTION_LIST

    ''' <summary>
    ''' There is one delegate type per arity, because each SetFunction and EvaluateFunction pair is
    ''' typed to a fixed parameter count.
    ''' </summary>
    Public Delegate Function UserFunc_1Param(ByVal param1 As Double) As Double
    Public Delegate Function UserFunc_2Param(ByVal param1 As Double, ByVal param2 As Double) As Double
    Public Delegate Function UserFunc_3Param(ByVal param1 As Double, ByVal param2 As Double, ByVal param3 As Double) As Double
    Public Delegate Function UserFunc_4Param(ByVal param1 As Double, ByVal param2 As Double, ByVal param3 As Double, ByVal param4 As Double) As Double
    Public Delegate Function UserFunc_5Param(ByVal param1 As Double, ByVal param2 As Double, ByVal param3 As Double, ByVal param4 As Double, ByVal param5 As Double) As Double

    Public m_functionID As String
    ''' <summary>
    ''' Arity of the most recent SetFunction call. Delegates set earlier for other arities are not
    ''' cleared, so this field is the only record of which one is current.
    ''' </summary>
    Public m_numParams As Integer
    Public m_function_1Param As UserFunc_1Param
    Public m_function_2Param As UserFunc_2Param
    Public m_function_3Param As UserFunc_3Param
    Public m_function_4Param As UserFunc_4Param
    Public m_function_5Param As UserFunc_5Param

    Public Sub SetFunction(ByVal funcID As String, ByVal userFunc As UserFunc_1Param)
        m_functionID = funcID
        m_numParams = 1
        m_function_1Param = userFunc
    End Sub

    Public Sub SetFunction(ByVal funcID As String, ByVal userFunc As UserFunc_2Param)
        m_functionID = funcID
        m_numParams = 2
        m_function_2Param = userFunc
    End Sub

    Public Sub SetFunction(ByVal funcID As String, ByVal userFunc As UserFunc_3Param)
        m_functionID = funcID
        m_numParams = 3
        m_function_3Param = userFunc
    End Sub

    Public Sub SetFunction(ByVal funcID As String, ByVal userFunc As UserFunc_4Param)
        m_functionID = funcID
        m_numParams = 4
        m_function_4Param = userFunc
    End Sub

    Public Sub SetFunction(ByVal funcID As String, ByVal userFunc As UserFunc_5Param)
        m_functionID = funcID
        m_numParams = 5
        m_function_5Param = userFunc
    End Sub

    ''' <summary>
    ''' Overload resolution on the argument count picks the delegate, so EvaluateFunction(x, y) uses
    ''' m_function_2Param.
    ''' </summary>
    Public Function EvaluateFunction(ByVal param1 As Double) As Double
        Return m_function_1Param(param1)
    End Function

    Public Function EvaluateFunction(ByVal param1 As Double, ByVal param2 As Double) As Double
        Return m_function_2Param(param1, param2)
    End Function

    Public Function EvaluateFunction(ByVal param1 As Double, ByVal param2 As Double, ByVal param3 As Double) As Double
        Return m_function_3Param(param1, param2, param3)
    End Function

    Public Function EvaluateFunction(ByVal param1 As Double, ByVal param2 As Double, ByVal param3 As Double, ByVal param4 As Double) As Double
        Return m_function_4Param(param1, param2, param3, param4)
    End Function

    Public Function EvaluateFunction(ByVal param1 As Double, ByVal param2 As Double, ByVal param3 As Double, ByVal param4 As Double, ByVal param5 As Double) As Double
        Return m_function_5Param(param1, param2, param3, param4, param5)
    End Function

End Class
