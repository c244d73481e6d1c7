''' <summary>
''' Loads an assembly the user picks, creates its Class1.Class1 object and hands Tag_1 across: the
''' value is written into that object's public Tag_1 field, its Load method runs, then the field is
''' read back into this Tag_1.
''' </summary>
Public Class MainClass

    Public Tag_1 As UInt16


    Sub Load()
        Dim theOpenFileDialog As New System.Windows.Forms.OpenFileDialog
        If theOpenFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            Try

                Dim theAssembly As System.Reflection.Assembly = System.Reflection.Assembly.LoadFrom(theOpenFileDialog.FileName)
                Dim theInstance As Object
                ' CreateInstance returns Nothing if the type isn't found, so the GetType call
                ' below throws and the Catch shows that message.
                theInstance = theAssembly.CreateInstance("Class1.Class1")

                Dim theField As System.Reflection.FieldInfo

                For Each theField In theInstance.GetType.GetFields
                    If theField.Name = "Tag_1" Then
                        theField.SetValue(theInstance, Tag_1)
                    End If
                Next


                ' This call sits between the two field loops so Load sees the incoming value and
                ' any change it makes is copied back.
                theInstance.GetType.InvokeMember("Load", Reflection.BindingFlags.InvokeMethod, Nothing, theInstance, Nothing)


                Dim theOutField As System.Reflection.FieldInfo
                For Each theOutField In theInstance.GetType.GetFields
                    If theOutField.Name = "Tag_1" Then
                        Tag_1 = theOutField.GetValue(theInstance)
                    End If
                Next
            Catch e As Exception
                System.Windows.Forms.MessageBox.Show(e.Message)
            End Try
        End If
    End Sub

End Class
