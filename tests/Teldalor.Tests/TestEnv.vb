Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Helpers shared by the tests: a fresh copy of the shipped database, and a closer for the modal
''' windows (message boxes, dialogs) that the program opens, recording what they said.
''' </summary>
Public Module TestEnv

    Friend ReadOnly Property Settings() As Global.Teldalor.My.MySettings
        Get
            Return Global.Teldalor.My.MySettings.Default
        End Get
    End Property

    ''' <summary>
    ''' Puts every setting back to its default (Reset does not, under Mono).
    ''' </summary>
    Public Sub ResetSettings()
        For Each p As Configuration.SettingsProperty In Settings.Properties
            Settings(p.Name) = Convert.ChangeType(p.DefaultValue, p.PropertyType, Globalization.CultureInfo.InvariantCulture)
        Next
    End Sub

    ''' <summary>
    ''' Makes a fresh copy of the shipped database (no user) the current directory's TeldalorData,
    ''' as the program expects.
    ''' </summary>
    Public Sub FreshDatabase()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "TeldalorTests", Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Path.Combine(dir, "TeldalorData"))
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "TeldalorData", "Result.teldalor"), Path.Combine(dir, "TeldalorData", "Result.teldalor"))
        Environment.CurrentDirectory = dir
        ResetSettings()
        MainForm.rm = New Resources.ResourceManager("Teldalor.Lang_en", GetType(MainForm).Assembly)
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
    ''' Calls one of a control's own event handlers, as a click on it would.
    ''' </summary>
    Public Sub Raise(ByVal target As Object, ByVal handler As String, Optional ByVal e As EventArgs = Nothing)
        target.GetType.GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, New Object() {target, If(e, EventArgs.Empty)})
    End Sub

    ''' <summary>
    ''' Runs action while every modal window that opens is closed again at once; returns the
    ''' texts each one showed (title, message), in order.
    ''' </summary>
    Public Function CloseDialogs(ByVal action As Action) As List(Of String)
        Dim said As New List(Of String)
        Dim closing As New HashSet(Of Form)
        Dim closer As New Timer With {.Interval = 100}
        ' Each window is closed from the message loop, not inside Tick, so a message box that its
        ' closing opens is closed in turn.
        AddHandler closer.Tick, Sub()
                                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
                                        If Not f.Modal OrElse Not closing.Add(f) Then Continue For
                                        Dim text As String = f.Text
                                        Dim msg As FieldInfo = f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                        If msg IsNot Nothing Then text &= ": " & CStr(msg.GetValue(f))
                                        said.Add(text)
                                        f.BeginInvoke(New MethodInvoker(AddressOf f.Close))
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
