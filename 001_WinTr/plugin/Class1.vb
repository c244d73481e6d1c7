' The example's plug-in: WinTr.MainClass.Load creates Class1.Class1, writes Tag_1, calls Load and
' reads Tag_1 back.
Public Class Class1

    Public Tag_1 As UInt16

    Sub Load()
        Tag_1 += 1US
    End Sub

End Class
