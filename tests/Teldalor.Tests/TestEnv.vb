Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Helpers shared by the tests: a fresh copy of the shipped database, and a closer for the modal
''' windows (message boxes, dialogs) that the program opens, recording what they said.
''' </summary>
Public Module TestEnv

    ''' <summary>
    ''' Puts back the database as the build ships it, with no user.
    ''' </summary>
    Public Sub FreshDatabase()
        File.Copy(Path.Combine("TeldalorData", "Result.teldalor.shipped"), Path.Combine("TeldalorData", "Result.teldalor"), True)
    End Sub

    ''' <summary>
    ''' Runs action while every modal window that opens is closed again at once; returns the
    ''' texts each one showed (title, message), in order.
    ''' </summary>
    Public Function CloseDialogs(ByVal action As Action) As List(Of String)
        Dim said As New List(Of String)
        Dim closer As New Timer With {.Interval = 100}
        AddHandler closer.Tick, Sub()
                                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
                                        If Not f.Modal Then Continue For
                                        Dim text As String = f.Text
                                        Dim msg As FieldInfo = f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                        If msg IsNot Nothing Then text &= ": " & CStr(msg.GetValue(f))
                                        said.Add(text)
                                        f.Close()
                                    Next
                                End Sub
        closer.Start()
        Try
            action()
        Finally
            closer.Stop()
        End Try
        Return said
    End Function
End Module
