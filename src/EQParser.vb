Option Strict On
Option Explicit On

''' <summary>
''' Parses an equation once into postfix steps and evaluates those steps for the current values
''' of the variables added with AddVariable. An equation holds decimal numbers, the variables, the
''' constants pi and e, the operators + - * / ^ (^ is right-associative and binds tighter than
''' unary minus, so -x^2 is -(x^2)), parentheses, the one-argument built-in functions and the user
''' functions added with AddFunction, whose arguments are separated by commas.
''' </summary>
Public Class EQParser

    ''' <summary>
    ''' Each kind says how a step changes the evaluation stack. Number and Variable push one value,
    ''' Negate and BuiltIn replace the top value, UserFunction takes three values and leaves one,
    ''' and the five binary kinds take two values and leave one.
    ''' </summary>
    Private Enum StepKind
        Number
        Variable
        Add
        Subtract
        Multiply
        Divide
        Power
        Negate
        BuiltIn
        UserFunction
    End Enum

    ''' <summary>
    ''' Index is the variable, built-in or user function number of the step.
    ''' </summary>
    Private Structure EquationStep
        Dim Kind As StepKind
        ''' <summary>
        ''' Value is read only for Number steps. The constants pi and e are also stored here as
        ''' Number steps, so they are fixed at parse time.
        ''' </summary>
        Dim Value As Double
        Dim Index As Integer
    End Structure

    ' Error codes, the indices of mstrErrorMessages.
    Private Const ERR_EMPTY As Integer = 0
    Private Const ERR_UNKNOWN_NAME As Integer = 1
    Private Const ERR_PARENTHESES As Integer = 2
    Private Const ERR_MISSING_OPERAND As Integer = 3
    Private Const ERR_MISSING_OPERATOR As Integer = 4
    Private Const ERR_ARGUMENTS As Integer = 5
    Private Const ERR_INVALID_CHARACTER As Integer = 6
    Private Const ERR_INVALID_NUMBER As Integer = 7
    ''' <summary>
    ''' These two codes come only from AddVariable. Every other code comes from SetEquation.
    ''' </summary>
    Private Const ERR_NAME_IN_USE As Integer = 8
    Private Const ERR_INVALID_NAME As Integer = 9

    ''' <summary>
    ''' Filled by LoadErrorMessages, which must run before GetErrorMessage. {0} takes the detail of
    ''' the failure.
    ''' </summary>
    Private Shared mstrErrorMessages() As String

    ''' <summary>
    ''' This array runs parallel to mBuiltIns, and the two must keep the same order. A BuiltIn step
    ''' stores the position of its name here and calls the function at that same position. Names
    ''' match case-sensitively, so "Sin" is not a built-in.
    ''' </summary>
    Private Shared ReadOnly mstrBuiltInNames() As String = {"abs", "acos", "asin", "atan", "ceil", "cos", "cosh", "exp", "floor", "log", "log10", "sin", "sinh", "sqrt", "tan", "tanh"}
    Private Shared ReadOnly mBuiltIns() As Func(Of Double, Double) = { _
        Function(v) Math.Abs(v), Function(v) Math.Acos(v), Function(v) Math.Asin(v), Function(v) Math.Atan(v), _
        Function(v) Math.Ceiling(v), Function(v) Math.Cos(v), Function(v) Math.Cosh(v), Function(v) Math.Exp(v), _
        Function(v) Math.Floor(v), Function(v) Math.Log(v), Function(v) Math.Log10(v), Function(v) Math.Sin(v), _
        Function(v) Math.Sinh(v), Function(v) Math.Sqrt(v), Function(v) Math.Tan(v), Function(v) Math.Tanh(v)}

    ''' <summary>
    ''' A variable's position in this list is fixed when it is added. Variable steps store that
    ''' position and read the matching entry of mdblVariableValues, which starts at 0.
    ''' </summary>
    Private mstrVariableNames As New List(Of String)
    Private mdblVariableValues As New List(Of Double)
    Private mUserFunctions As New List(Of FUNCTION_LIST)

    ''' <summary>
    ''' Only a successful SetEquation replaces this list.
    ''' </summary>
    Private mSteps As New List(Of EquationStep)
    ''' <summary>
    ''' SetEquation sizes the stack to one more slot than there are steps. Each push comes from its
    ''' own step, so the stack can never grow deeper than that.
    ''' </summary>
    Private mdblStack() As Double

    ' Parse state and the last failure.
    Private mstrText As String
    ''' <summary>
    ''' This is a 0-based index into mstrText. Error messages report mintPos + 1 as a 1-based
    ''' position.
    ''' </summary>
    Private mintPos As Integer
    Private mNewSteps As List(Of EquationStep)
    Private mintErrorCode As Integer
    Private mstrErrorDetail As String

    ''' <summary>
    ''' The order of these messages must match the ERR_ constants, because the codes are used as
    ''' indices.
    ''' </summary>
    Public Shared Sub LoadErrorMessages()
        mstrErrorMessages = New String() { _
            "Please enter an equation.", _
            "Unknown name ""{0}"".", _
            "Unbalanced parentheses.", _
            "A number, variable or function is missing at position {0}.", _
            "An operator is missing at position {0}.", _
            "Wrong number of arguments for ""{0}"".", _
            "Invalid character ""{0}"".", _
            "Invalid number ""{0}"".", _
            "The name ""{0}"" is already in use.", _
            """{0}"" is not a valid name."}
    End Sub

    Public Function GetErrorMessage() As String
        Return String.Format(mstrErrorMessages(mintErrorCode), mstrErrorDetail)
    End Function

    Public Function AddVariable(ByVal name As String) As Boolean
        ' A variable name must pass the same letter-then-letters-or-digits rule that ParseOperand
        ' uses to scan names. Without that, the parser could never find the variable.
        If Not IsName(name) Then Return Fail(ERR_INVALID_NAME, name)
        If NameInUse(name) Then Return Fail(ERR_NAME_IN_USE, name)
        mstrVariableNames.Add(name)
        mdblVariableValues.Add(0)
        Return True
    End Function

    Public Sub SetVariable(ByVal name As String, ByVal value As Double)
        ' A name that was never added gives an index of -1, and the list indexer throws. A value
        ' set here affects the next EvaluateEquation without parsing again.
        mdblVariableValues(mstrVariableNames.IndexOf(name)) = value
    End Sub

    ''' <summary>
    ''' Registers a user function of three arguments, called through FUNCTION_LIST.EvaluateFunction.
    ''' </summary>
    Public Sub AddFunction(ByVal name As String, ByVal userFunction As FUNCTION_LIST.UserFunc_3Param)
        Dim objFunction As New FUNCTION_LIST
        objFunction.SetFunction(name, userFunction)
        mUserFunctions.Add(objFunction)
    End Sub

    ''' <summary>
    ''' On failure the equation set before stays in force and GetErrorMessage tells why.
    ''' </summary>
    Public Function SetEquation(ByVal equation As String) As Boolean
        mstrText = equation
        mintPos = 0
        mNewSteps = New List(Of EquationStep)
        ' Peek skips spaces, so a text of only spaces also counts as empty.
        If Peek() = ControlChars.NullChar Then Return Fail(ERR_EMPTY, "")
        If Not ParseSum() Then Return False
        ' A complete sum followed by more text is rejected. For example, "2 3" stops after the 2
        ' and reports a missing operator at position 3.
        If Peek() <> ControlChars.NullChar Then Return FailUnexpected()
        mSteps = mNewSteps
        ReDim mdblStack(mSteps.Count)
        Return True
    End Function

    ''' <summary>
    ''' NaN and the infinities are returned as they come, for example for sqrt(-1), log(0) or 1/0.
    ''' </summary>
    Public Function EvaluateEquation() As Double
        ' intTop is the index of the top value, with -1 meaning empty. For "2*x+1" with x = 3, the
        ' steps 2, x, Multiply, 1, Add leave the stack as [2], [2,3], [6], [6,1], [7]. A parsed
        ' equation always leaves one value, which is in slot 0.
        Dim intTop As Integer = -1
        For Each objStep As EquationStep In mSteps
            Select Case objStep.Kind
                Case StepKind.Number
                    intTop += 1
                    mdblStack(intTop) = objStep.Value
                Case StepKind.Variable
                    intTop += 1
                    mdblStack(intTop) = mdblVariableValues(objStep.Index)
                Case StepKind.Negate
                    mdblStack(intTop) = -mdblStack(intTop)
                Case StepKind.BuiltIn
                    mdblStack(intTop) = mBuiltIns(objStep.Index)(mdblStack(intTop))
                Case StepKind.UserFunction
                    ' The three arguments were pushed in order. After moving down two slots,
                    ' intTop holds the first argument, and the result overwrites it.
                    intTop -= 2
                    mdblStack(intTop) = mUserFunctions(objStep.Index).EvaluateFunction(mdblStack(intTop), mdblStack(intTop + 1), mdblStack(intTop + 2))
                Case Else
                    ' The left operand sits in the lower slot. For "8-3", the steps 8, 3, Subtract
                    ' give 5.
                    intTop -= 1
                    Dim dblLeft As Double = mdblStack(intTop)
                    Dim dblRight As Double = mdblStack(intTop + 1)
                    Select Case objStep.Kind
                        Case StepKind.Add : mdblStack(intTop) = dblLeft + dblRight
                        Case StepKind.Subtract : mdblStack(intTop) = dblLeft - dblRight
                        Case StepKind.Multiply : mdblStack(intTop) = dblLeft * dblRight
                        Case StepKind.Divide : mdblStack(intTop) = dblLeft / dblRight
                        Case StepKind.Power : mdblStack(intTop) = Math.Pow(dblLeft, dblRight)
                    End Select
            End Select
        Next
        Return mdblStack(0)
    End Function

#Region " Parsing "

    ' sum := product (("+" | "-") product)*
    Private Function ParseSum() As Boolean
        ' The loop emits each operator after its right operand, which makes the operators
        ' left-associative. For example, "8-3-2" gives the steps 8 3 Subtract 2 Subtract, which
        ' evaluate to 3.
        If Not ParseProduct() Then Return False
        Do While Peek() = "+"c Or Peek() = "-"c
            Dim kind As StepKind = If(Peek() = "+"c, StepKind.Add, StepKind.Subtract)
            mintPos += 1
            If Not ParseProduct() Then Return False
            AddStep(kind, 0, 0)
        Loop
        Return True
    End Function

    ' product := unary (("*" | "/") unary)*
    Private Function ParseProduct() As Boolean
        ' Division is left-associative in the same way, so "8/4/2" is 1.
        If Not ParseUnary() Then Return False
        Do While Peek() = "*"c Or Peek() = "/"c
            Dim kind As StepKind = If(Peek() = "*"c, StepKind.Multiply, StepKind.Divide)
            mintPos += 1
            If Not ParseUnary() Then Return False
            AddStep(kind, 0, 0)
        Loop
        Return True
    End Function

    ' unary := "-" unary | operand ["^" unary]
    Private Function ParseUnary() As Boolean
        ' Because ParseProduct and the exponent branch both come through here, "2*-3", "--x" and
        ' "2^-1" = 0.5 are all accepted.
        If Peek() = "-"c Then
            mintPos += 1
            If Not ParseUnary() Then Return False
            AddStep(StepKind.Negate, 0, 0)
            Return True
        End If
        If Not ParseOperand() Then Return False
        If Peek() = "^"c Then
            mintPos += 1
            ' The right side is parsed by ParseUnary again, which makes ^ right-associative. For
            ' example, "2^3^2" is 2^9 = 512.
            If Not ParseUnary() Then Return False
            AddStep(StepKind.Power, 0, 0)
        End If
        Return True
    End Function

    ' operand := number | constant | variable | name "(" sum ("," sum)* ")" | "(" sum ")"
    Private Function ParseOperand() As Boolean
        Dim ch As Char = Peek()
        ' The Peek call above has already skipped spaces, so intStart points at the first
        ' character of the operand.
        Dim intStart As Integer = mintPos

        If ch = "("c Then
            mintPos += 1
            If Not ParseSum() Then Return False
            Return CloseParenthesis()
        End If

        If Char.IsDigit(ch) Or ch = "."c Then
            ' Digits and dots are taken greedily, so "1.2.3" fails as a whole. There is no
            ' exponent form: in "1e5" the number ends at 1, and SetEquation then reports a missing
            ' operator at position 2.
            Do While mintPos < mstrText.Length AndAlso (Char.IsDigit(mstrText.Chars(mintPos)) Or mstrText.Chars(mintPos) = "."c)
                mintPos += 1
            Loop
            Dim strNumber As String = mstrText.Substring(intStart, mintPos - intStart)
            Dim dblNumber As Double
            ' The invariant culture makes "." the decimal separator whatever the regional
            ' settings. No sign is allowed here, because minus is handled by ParseUnary.
            If Not Double.TryParse(strNumber, Globalization.NumberStyles.AllowDecimalPoint, Globalization.CultureInfo.InvariantCulture, dblNumber) Then
                Return Fail(ERR_INVALID_NUMBER, strNumber)
            End If
            AddStep(StepKind.Number, dblNumber, 0)
            Return True
        End If

        If Not Char.IsLetter(ch) Then
            ' An operator, a comma, ")" or the end found where an operand belongs is reported as a
            ' missing operand. For example, "2+" reports position 3.
            If ch = ControlChars.NullChar Or "+-*/^),".IndexOf(ch) >= 0 Then Return Fail(ERR_MISSING_OPERAND, (mintPos + 1).ToString)
            Return Fail(ERR_INVALID_CHARACTER, ch.ToString)
        End If

        Do While mintPos < mstrText.Length AndAlso Char.IsLetterOrDigit(mstrText.Chars(mintPos))
            mintPos += 1
        Loop
        Dim strName As String = mstrText.Substring(intStart, mintPos - intStart)
        Dim intBuiltIn As Integer = Array.IndexOf(mstrBuiltInNames, strName)
        Dim intUser As Integer = mUserFunctions.FindIndex(Function(f) f.m_functionID = strName)

        ' Function names are checked first, then pi and e, then variables. Built-ins are checked
        ' before user functions. A function name without "(" after it, as in "sin x", is an
        ' argument error.
        If intBuiltIn >= 0 Or intUser >= 0 Then
            Dim intArguments As Integer = 0
            If Peek() <> "("c Then Return Fail(ERR_ARGUMENTS, strName)
            mintPos += 1
            Do
                If Not ParseSum() Then Return False
                intArguments += 1
                If Peek() <> ","c Then Exit Do
                mintPos += 1
            Loop
            ' Arguments are counted only after the closing parenthesis is found. So "sin(1"
            ' reports unbalanced parentheses, while "sin(1,2)" reports the wrong number of
            ' arguments.
            If Not CloseParenthesis() Then Return False
            If intBuiltIn >= 0 Then
                If intArguments <> 1 Then Return Fail(ERR_ARGUMENTS, strName)
                AddStep(StepKind.BuiltIn, 0, intBuiltIn)
            Else
                ' For every UserFunction step, EvaluateEquation takes three values from the stack.
                If intArguments <> mUserFunctions(intUser).m_numParams Then Return Fail(ERR_ARGUMENTS, strName)
                AddStep(StepKind.UserFunction, 0, intUser)
            End If
        ElseIf strName = "pi" Then
            AddStep(StepKind.Number, Math.PI, 0)
        ElseIf strName = "e" Then
            AddStep(StepKind.Number, Math.E, 0)
        ElseIf mstrVariableNames.Contains(strName) Then
            ' Only the variable's position is stored, so its current value is read each time the
            ' equation is evaluated.
            AddStep(StepKind.Variable, 0, mstrVariableNames.IndexOf(strName))
        Else
            Return Fail(ERR_UNKNOWN_NAME, strName)
        End If
        Return True
    End Function

    Private Function CloseParenthesis() As Boolean
        If Peek() <> ")"c Then Return FailUnexpected()
        mintPos += 1
        Return True
    End Function

    ''' <summary>
    ''' Tells what stands where an operator, a closing parenthesis or the end was expected.
    ''' </summary>
    Private Function FailUnexpected() As Boolean
        Dim ch As Char = Peek()
        ' A stray ")" or a missing ")" at the end, as in "1)" or "(1", counts as unbalanced
        ' parentheses.
        If ch = ")"c Or ch = ControlChars.NullChar Then Return Fail(ERR_PARENTHESES, "")
        ' A value or "(" that follows a complete operand means an operator is missing. For
        ' example, "2(3)" reports position 2.
        If Char.IsLetterOrDigit(ch) Or ch = "."c Or ch = "("c Then Return Fail(ERR_MISSING_OPERATOR, (mintPos + 1).ToString)
        Return Fail(ERR_INVALID_CHARACTER, ch.ToString)
    End Function

    ''' <summary>
    ''' Skips spaces and returns the next character, or NullChar at the end of the text.
    ''' </summary>
    Private Function Peek() As Char
        ' Peek has a side effect: it advances mintPos past spaces. Only the space character is
        ' skipped, so a tab is reported as an invalid character.
        Do While mintPos < mstrText.Length AndAlso mstrText.Chars(mintPos) = " "c
            mintPos += 1
        Loop
        If mintPos >= mstrText.Length Then Return ControlChars.NullChar
        Return mstrText.Chars(mintPos)
    End Function

    Private Sub AddStep(ByVal kind As StepKind, ByVal value As Double, ByVal index As Integer)
        Dim objStep As EquationStep
        objStep.Kind = kind
        objStep.Value = value
        objStep.Index = index
        ' Steps go into mNewSteps, and SetEquation swaps them into mSteps only after the whole
        ' text parses.
        mNewSteps.Add(objStep)
    End Sub

    ''' <summary>
    ''' Every parse routine returns at once on its first failure, so the recorded code and detail
    ''' describe the first error found.
    ''' </summary>
    Private Function Fail(ByVal intErrorCode As Integer, ByVal strDetail As String) As Boolean
        mintErrorCode = intErrorCode
        mstrErrorDetail = strDetail
        Return False
    End Function

    Private Function IsName(ByVal name As String) As Boolean
        If name.Length = 0 OrElse Not Char.IsLetter(name.Chars(0)) Then Return False
        For Each ch As Char In name
            If Not Char.IsLetterOrDigit(ch) Then Return False
        Next
        Return True
    End Function

    Private Function NameInUse(ByVal name As String) As Boolean
        ' Names are compared case-sensitively, so "X" is a different name from "x".
        Return name = "pi" Or name = "e" Or mstrVariableNames.Contains(name) Or _
            Array.IndexOf(mstrBuiltInNames, name) >= 0 Or mUserFunctions.Exists(Function(f) f.m_functionID = name)
    End Function

#End Region

End Class
