' The library's caller: sets Tag_1 from the first argument, lets the user pick a plug-in, and
' prints Tag_1 afterwards.
Module Program

    <STAThread>
    Sub Main(args As String())
        Dim theMainClass As New WinTr.MainClass
        theMainClass.Tag_1 = CUShort(args(0))
        theMainClass.Load()
        Console.WriteLine(theMainClass.Tag_1)
    End Sub

End Module
