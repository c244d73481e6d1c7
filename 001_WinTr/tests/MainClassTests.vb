''' <summary>
''' Runs MainClass.Load with Dialogs answering its file dialog and message boxes, then checks the
''' returned Tag_1 and the message-box count for a working plug-in, a DLL that is not one, a tag
''' that overflows and a cancelled pick.
''' </summary>
Public Class MainClassTests

    Private Shared ReadOnly PlugIn As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Class1.dll")

    Private Shared Function Load(tag As UInt16, path As String, ByRef messageBoxes As Integer) As UInt16
        Dim theMainClass As New MainClass With {.Tag_1 = tag}
        Using theDialogs As New Dialogs(path)
            theMainClass.Load()
            ' The count is read inside Using, while the timer is still running.
            messageBoxes = theDialogs.MessageBoxes
        End Using
        Return theMainClass.Tag_1
    End Function

    <Fact>
    Public Sub ThePlugInGetsTag1AndHandsBackItsChange()
        Dim messageBoxes As Integer
        Assert.Equal(42US, Load(41US, PlugIn, messageBoxes))
        Assert.Equal(0, messageBoxes)
    End Sub

    <Fact>
    Public Sub FailuresShowTheirMessageAndCancelDoesNothing()
        Dim messageBoxes As Integer
        Assert.Equal(41US, Load(41US, Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "WinTr.dll"), messageBoxes))
        Assert.Equal(1, messageBoxes)
        ' In Class1.Load, 65535 + 1US overflows UInt16, so Tag_1 stays 65535 and one message box
        ' is expected.
        Assert.Equal(65535US, Load(65535US, PlugIn, messageBoxes))
        Assert.Equal(1, messageBoxes)
        Assert.Equal(41US, Load(41US, Nothing, messageBoxes))
        Assert.Equal(0, messageBoxes)
    End Sub

End Class
