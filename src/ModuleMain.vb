Module ModuleMain
    ''' <summary>
    ''' Without arguments the Warengruppen screen; else the first argument names a function of
    ''' ModuleMails, the rest are its arguments, and its result is printed.
    ''' </summary>
    <STAThread>
    Sub Main(args As String())
        If args.Length = 0 Then
            Application.Run(New FormWarengruppen)
        Else
            Console.WriteLine(GetType(ModuleMails).GetMethod(args(0)).Invoke(Nothing, args.Skip(1).ToArray()))
        End If
    End Sub
End Module
