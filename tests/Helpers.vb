Friend Module Helpers
    ''' <summary>
    ''' The name the program keeps its settings under: Application.ProductName, which is its
    ''' assembly's product name when read from its own code.
    ''' </summary>
    ReadOnly Property AppName As String = DirectCast(GetType(frmmain).Assembly.GetCustomAttributes(GetType(Reflection.AssemblyProductAttribute), False)(0), Reflection.AssemblyProductAttribute).Product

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
