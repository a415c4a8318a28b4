Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Helpers shared by the tests: a fresh copy of the shipped database, a user and readings stored
''' through GetData, and a closer for the modal windows (message boxes, dialogs) that the program
''' opens, recording what they said.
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
        ' The meter pictures, under the names the program opens them by (image\<meter name>.jpg);
        ' saved through GDI+, which takes the relative name as it is, where File.Copy would map the
        ' backslash (MONO_IOMAP) to a folder.
        For Each picture As String In Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "image"))
            Using meter As Image = Image.FromFile(picture)
                meter.Save("image\" & Path.GetFileName(picture))
            End Using
        Next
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
    ''' Adds a user through GetData.AddUser, in its order, with the targets glucose 70-180 mg/dL,
    ''' systolic 90-140, diastolic 60-90 and temperature 36-37.5, and the given seven slot ends.
    ''' </summary>
    Public Sub AddTestUser(ByVal id As String, ByVal name As String, ByVal ParamArray slotEnds() As Date)
        Dim profile As New List(Of Object) From {"UP_UserID", id, "UP_Name", name, "UP_Birthdat", #1/2/1980#, "UP_Sex", 0,
            "UP_Height", 170, "UP_Height1", 0, "UP_Height2", 0, "UP_Weight", 65, "UP_TargetU", 180, "UP_TargetU1", 10, "UP_TargetL", 70, "UP_TargetL1", 3.9}
        For i As Integer = 0 To 6
            profile.AddRange({"UP_Time" & (i + 1), slotEnds(i)})
        Next
        profile.AddRange({"UP_Sys_TargetU", 140, "UP_Sys_TargetL", 90, "UP_Dia_TargetU", 90, "UP_Dia_TargetL", 60, "UP_ThermoTargetU", 37.5, "UP_ThermoTargetL", 36})
        Assert.Equal(1, New GetData().AddUser(Params(profile.ToArray())))
    End Sub

    ''' <summary>
    ''' Stores a reading as the download does (GetData.AddResult).
    ''' </summary>
    Public Sub AddReading(ByVal user As String, ByVal at As Date, ByVal slot As Integer, ByVal type As Integer, ByVal v1 As Single, Optional ByVal v2 As Single = 0, Optional ByVal v3 As Single = 0, Optional ByVal bgType As Integer = 0, Optional ByVal note As String = "")
        Assert.Equal(1, New GetData(user).AddResult(Params("MR_UserID", user, "MR_Date", at.Date, "MR_Time", at, "MR_Slot", slot, "MR_Type", type,
            "MR_Value1", v1, "MR_Value2", v2, "MR_Value3", v3, "MR_BGType", bgType, "MR_Note", note, "MR_Now", Date.Now)))
    End Sub

    ''' <summary>
    ''' Calls one of a control's own event handlers, as a click on it would.
    ''' </summary>
    Public Sub Raise(ByVal target As Object, ByVal handler As String, Optional ByVal e As EventArgs = Nothing)
        target.GetType.GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, New Object() {target, If(e, EventArgs.Empty)})
    End Sub

    ''' <summary>
    ''' Runs action while every modal window that opens is answered (by answer, if given) and
    ''' closed, unless the answer closed it; returns the texts each one showed (title, message), in
    ''' order.
    ''' </summary>
    Public Function CloseDialogs(ByVal action As Action, Optional ByVal answer As Action(Of Form) = Nothing) As List(Of String)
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
                                        f.BeginInvoke(New MethodInvoker(Sub()
                                                                            Try
                                                                                If answer IsNot Nothing Then answer(f)
                                                                            Finally
                                                                                If f.Visible AndAlso f.DialogResult = DialogResult.None Then f.Close()
                                                                            End Try
                                                                        End Sub))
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
