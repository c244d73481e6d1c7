<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Answers the dialogs of MainClass.Load. Under Mono the OpenFileDialog and the MessageBox are
''' modal Forms; this timer, started before Load, finds them in Application.OpenForms. It puts the
''' path into the file-name box and clicks Open, or Cancel when the path is Nothing, and closes and
''' counts each message box.
''' </summary>
Friend NotInheritable Class Dialogs
    Implements IDisposable

    Public MessageBoxes As Integer
    Private ReadOnly theTimer As New Timer With {.Interval = 20}

    Public Sub New(path As String)
        AddHandler theTimer.Tick,
            Sub()
                For Each theForm As Form In Application.OpenForms.Cast(Of Form).ToArray()
                    If Not theForm.Visible OrElse theForm.DialogResult <> DialogResult.None Then Continue For
                    If theForm.GetType.Name = "MessageBoxForm" Then
                        MessageBoxes += 1
                        theForm.DialogResult = DialogResult.OK
                        Continue For
                    End If
                    Dim theNameBox = theForm.Controls.Cast(Of Control).Where(Function(c) c.GetType Is GetType(ComboBox)).OrderBy(Function(c) c.Top).First()
                    theNameBox.Text = path
                    Dim theButtonText = If(path Is Nothing, "Cancel", "Open")
                    theForm.Controls.OfType(Of Button).First(Function(b) b.Text = theButtonText).PerformClick()
                Next
            End Sub
        theTimer.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        theTimer.Dispose()
    End Sub

End Class
