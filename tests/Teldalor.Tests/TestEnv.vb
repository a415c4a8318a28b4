Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Helpers shared by the tests: a fresh copy of the shipped database, and a closer for the modal
''' windows (message boxes, dialogs) that the program opens, recording what they said.
''' </summary>
Public Module TestEnv

    ''' <summary>
    ''' Makes a fresh copy of the shipped database (no user) the current directory's TeldalorData,
    ''' as the program expects.
    ''' </summary>
    Public Sub FreshDatabase()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "TeldalorTests", Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Path.Combine(dir, "TeldalorData"))
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "TeldalorData", "Result.teldalor"), Path.Combine(dir, "TeldalorData", "Result.teldalor"))
        Environment.CurrentDirectory = dir
    End Sub

    ' The stand-in's parameter collection, made through its OleDbCommand as the program's forms do.
    Public Function Params(ByVal ParamArray pairs() As Object) As Object
        Dim cmd As Object = Activator.CreateInstance(GetType(GetData).Assembly.GetType("System.Data.OleDb.OleDbCommand"))
        For i As Integer = 0 To pairs.Length - 1 Step 2
            cmd.Parameters.AddWithValue(CStr(pairs(i)), pairs(i + 1))
        Next
        Return cmd.Parameters
    End Function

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
