Friend Module Helpers
    ''' <summary>
    ''' The name the program keeps its settings under: Application.ProductName, which is its
    ''' assembly's product name when read from its own code.
    ''' </summary>
    ReadOnly Property AppName As String = DirectCast(GetType(frmmain).Assembly.GetCustomAttributes(GetType(Reflection.AssemblyProductAttribute), False)(0), Reflection.AssemblyProductAttribute).Product

    ''' <summary>
    ''' Calls a protected method, such as the one that raises an event, as the framework does.
    ''' </summary>
    Sub CallProtected(ByVal declaringType As Type, ByVal target As Object, ByVal name As String, ByVal ParamArray arguments As Object())
        declaringType.GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(target, arguments)
    End Sub

    ''' <summary>
    ''' Runs the message loop until the condition holds or five seconds pass.
    ''' </summary>
    Function WaitFor(ByVal condition As Func(Of Boolean)) As Boolean
        Dim clock As Stopwatch = Stopwatch.StartNew()
        Do Until condition() OrElse clock.ElapsedMilliseconds > 5000
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Return condition()
    End Function
End Module
