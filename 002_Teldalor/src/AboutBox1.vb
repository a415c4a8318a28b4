Imports System.ComponentModel
Imports My_AutoUpdate_TEST
Imports System.IO.Ports

Friend Class AboutBox1

    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Filled by LiveUpdate from GetData.GetLiveUpdateRemotePath and then handed to the updater, so
    ''' it holds the last path used; it stays empty until the first update runs.
    ''' </summary>
    Public sRemoteString As String = ""
    ''' <summary>
    ''' A single port object for the life of the form, used by both ConnectTest and SendFrame;
    ''' ConnectTest closes it before every new configuration attempt.
    ''' </summary>
    Dim connTest As TDSPortX.TDICLib = New TDSPortX.TDICLibClass

    ''' <summary>
    ''' The title is set after InitializeComponent, so it replaces any caption set in the designer.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ' 此為設計工具所需的呼叫。
        InitializeComponent()

        ' 將組件版本資訊的文字設定成與呼叫
        ' 組件相同的值。
        Me.Text = String.Format("About {0}", AssemblyTitle)

    End Sub

#Region "Assembly Attribute Accessors"

    ''' <summary>
    ''' For example, with no title attribute and a CodeBase ending in "App.exe", the result is
    ''' "App".
    ''' </summary>
    Public ReadOnly Property AssemblyTitle() As String
        Get
            ' 取得與此組件相關聯之所有標題屬性的值。
            Dim attributes() As Object = System.Reflection.Assembly.GetExecutingAssembly.GetCustomAttributes(GetType(System.Reflection.AssemblyTitleAttribute), False)
            ' 如果至少有一個標題屬性存在...
            If attributes.Length > 0 Then
                ' 呼叫第一個屬性值。
                Dim titleAttribute As System.Reflection.AssemblyTitleAttribute = CType(attributes(0), System.Reflection.AssemblyTitleAttribute)
                ' 如果檔不是空字串，則返回它。
                If titleAttribute.Title <> "" Then
                    Return titleAttribute.Title
                End If
            End If
            ' 如果沒有標題屬性存在，或如果有標題屬性存在，但是是空字串，
            ' 則返回應用程式的名稱。
            Return System.IO.Path.GetFileNameWithoutExtension(System.Reflection.Assembly.GetExecutingAssembly.CodeBase)
        End Get
    End Property

    Public ReadOnly Property AssemblyVersion() As String
        Get
            Return System.Reflection.Assembly.GetExecutingAssembly.GetName.Version.ToString()
        End Get
    End Property

    Public ReadOnly Property AssemblyDescription() As String
        Get
            ' 取得與此組件相關聯之所有描述屬性的值。
            Dim attributes() As Object = System.Reflection.Assembly.GetExecutingAssembly.GetCustomAttributes(GetType(System.Reflection.AssemblyDescriptionAttribute), False)
            ' 如果沒有描述屬性存在，請返回空字串。
            If attributes.Length = 0 Then
                Return ""
            End If
            ' 如果描述屬性存在，請返回屬性的值。
            Return (CType(attributes(0), System.Reflection.AssemblyDescriptionAttribute)).Description
        End Get
    End Property

    Public ReadOnly Property AssemblyProduct() As String
        Get
            ' 取得與此組件相關聯之所有產品屬性的值。
            Dim attributes() As Object = System.Reflection.Assembly.GetExecutingAssembly.GetCustomAttributes(GetType(System.Reflection.AssemblyProductAttribute), False)
            ' 如果沒有產品屬性存在，請返回空字串。
            If attributes.Length = 0 Then
                Return ""
            End If
            ' 如果產品屬性存在，請返回屬性的值。
            Return (CType(attributes(0), System.Reflection.AssemblyProductAttribute)).Product
        End Get
    End Property

    Public ReadOnly Property AssemblyCopyright() As String
        Get
            ' 取得與此組件相關聯之所有著作權屬性的值。
            Dim attributes() As Object = System.Reflection.Assembly.GetExecutingAssembly.GetCustomAttributes(GetType(System.Reflection.AssemblyCopyrightAttribute), False)
            ' 如果沒有著作權屬性存在，請返回空字串。
            If attributes.Length = 0 Then
                Return ""
            End If
            ' 如果著作權屬性存在，請返回屬性的值。
            Return (CType(attributes(0), System.Reflection.AssemblyCopyrightAttribute)).Copyright
        End Get
    End Property

    Public ReadOnly Property AssemblyCompany() As String
        Get
            ' 取得與此組件相關聯之所有公司屬性的值。
            Dim attributes() As Object = System.Reflection.Assembly.GetExecutingAssembly.GetCustomAttributes(GetType(System.Reflection.AssemblyCompanyAttribute), False)
            ' 如果沒有公司屬性存在，請返回空字串。
            If attributes.Length = 0 Then
                Return ""
            End If
            ' 如果公司屬性存在，請返回屬性的值。
            Return (CType(attributes(0), System.Reflection.AssemblyCompanyAttribute)).Company
        End Get
    End Property

#End Region

    Private Sub Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' The label's own text is the target handed to the shell, so changing the displayed text also
    ''' changes what the click opens.
    ''' </summary>
    Private Sub AboutLink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles AboutLink.LinkClicked
        System.Diagnostics.Process.Start(AboutLink.Text)
    End Sub


    Private Sub AboutBox1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        setToolTip()
        Me.label1.Text = MainForm.rm.GetString("ProducName")
        Me.label2.Text = MainForm.rm.GetString("SoftwareVersion")
        Me.label2.Text = Me.label2.Text + " , Assembly Version: " + Application.ProductVersion
        Me.label3.Text = MainForm.rm.GetString("CopyRight")

    End Sub

    ''' <summary>
    ''' FrameSize is the data-bit count that ConnectTest chose (7 or 8). A reply longer than two
    ''' characters counts as a working link and shows Msg_ComOK; anything shorter returns False so
    ''' the scan moves on.
    ''' </summary>
    Private Function SendFrame(ByVal FrameSize As Integer) As Boolean
        Dim inputstr, outputstr As String
        inputstr = "51,22,00,00,00,00,A3"   '聲控五段式血壓計(35笔)
        outputstr = connTest.TDIC_SendFrame(inputstr, FrameSize)
        If outputstr.Length > 2 Then
            MsgBox(MainForm.rm.GetString("Msg_ComOK"), , MainForm.rm.GetString("FormTitle"))
            Return True
        Else
            Return False
        End If

    End Function

    Private Sub PBHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBHelp.Click
        Try
            ' The relative name is resolved against the current working directory; a missing file
            ' or a missing viewer is shown as a message instead of escaping the click handler.
            System.Diagnostics.Process.Start("help.pdf")
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' A new worker is created on every click; bgWork_RunWorkerCompleted hides PB1 again when the
    ''' update ends.
    ''' </summary>
    Private Sub PBLiveUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBLiveUpdate.Click
        PB1.Visible = True
        bgWork = New BackgroundWorker
        AddHandler bgWork.DoWork, AddressOf Me.bgWork_DoWork
        AddHandler bgWork.RunWorkerCompleted, AddressOf Me.bgWork_RunWorkerCompleted
        bgWork.RunWorkerAsync()

    End Sub

    Private Sub LiveUpdate()
        ' The remote path is looked up again on every run, so a changed setting takes effect
        ' without restarting the form.
        Dim meta As GetData = New GetData
        sRemoteString = meta.GetLiveUpdateRemotePath
        Dim myautoupdate = New Teldalor_AutoUpdate
        ' The name passed is the product name plus "_Update", e.g. "Meter" gives "Meter_Update".
        ' Result 2 exits the application, on the UI thread; any value not listed shows nothing.
        Select Case myautoupdate.AutoUpdate(sRemoteString, Application.ProductName + "_Update")
            Case -3
                MessageBox.Show(" 線上更新失敗，請與客服連絡 !!")
            Case -2
                MessageBox.Show(" 下載更新檔(Teldalor_Update.xml) 錯誤，請先確認網路連線正常 !!")
            Case -1
                MessageBox.Show(" 重新啟動應用程式錯誤 !!")
            Case 0
                MessageBox.Show("XML無資料不需更新 !!")
            Case 1
                MessageBox.Show("已是最新版本，不需更新 !!")
            Case 2
                Me.Invoke(New MethodInvoker(AddressOf Application.Exit))
            Case Else
        End Select
    End Sub

    Private Sub PBConnectTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBConnectTest.Click
        ' The scan shares one port object, so a click while it runs starts no second one.
        If bgWork1 IsNot Nothing AndAlso bgWork1.IsBusy Then Exit Sub
        ' The busy picture is hidden again by bgWork1_RunWorkerCompleted.
        PB1.Visible = True
        bgWork1 = New BackgroundWorker
        AddHandler bgWork1.DoWork, AddressOf Me.bgWork1_DoWork
        AddHandler bgWork1.RunWorkerCompleted, AddressOf Me.bgWork1_RunWorkerCompleted
        bgWork1.RunWorkerAsync()

    End Sub

    ''' <summary>
    ''' Runs on the worker thread. The outer loop walks the port names and the inner loop tries (8,
    ''' 19200), (7, 9600), (7, 19200) and (8, 9600) in that order.
    ''' </summary>
    Private Sub ConnectTest()
        Dim i As Integer
        Dim baudrate, comPortName As String
        Dim DataBit As Integer
        Dim comPortNo As Short
        Dim PortName As String
        Dim Comm_success As Boolean = False
        Dim connTestSerialPort As New SerialPort


        For Each PortName In System.IO.Ports.SerialPort.GetPortNames
            connTestSerialPort.PortName = PortName
            connTestSerialPort.ReadTimeout = 500
            connTestSerialPort.WriteTimeout = 500
            ' Select Case chooses the pair for each pass; i only takes the values 0 to 3.
            For i = 0 To 3
                Select Case i
                    Case 0
                        DataBit = 8
                        baudrate = "19200"
                    Case 1
                        DataBit = 7
                        baudrate = "9600"
                    Case 2
                        DataBit = 7
                        baudrate = "19200"
                    Case 3
                        DataBit = 8
                        baudrate = "9600"
                    Case Else
                        DataBit = 0
                        baudrate = ""
                End Select

                connTestSerialPort.BaudRate = Convert.ToInt32(baudrate)
                comPortName = PortName.Trim
                ' The number is taken from the part of the name after its first three characters,
                ' so "COM12" gives 12; a name that does not fit this form makes Convert.ToInt16
                ' throw, and that exception reaches e.Error in the completed handler.
                comPortNo = Convert.ToInt16(comPortName.Substring(3, comPortName.Length - 3))

                If connTestSerialPort.IsOpen = True Then connTestSerialPort.Close()
                ' Any port left open by an earlier attempt is closed before the new settings are
                ' applied.
                If connTest.TDIC_IsOpened Then connTest.TDIC_ClosePort()

                ' The line settings always use "N,8,1"; DataBit is passed only to SendFrame as the
                ' frame size, so pass i=1 sends "9600,N,8,1" with frame size 7.
                If connTest.TDIC_SetSPortConfig(baudrate + ",N,8,1", comPortNo) Then
                    If connTest.TDIC_OpenPort Then
                        Comm_success = SendFrame(DataBit)
                    End If
                    ' The port is closed after every attempt, whether it worked or not, so
                    ' connTest ends the scan closed.
                    If connTest.TDIC_IsOpened Then connTest.TDIC_ClosePort()
                    ' The first success ends the settings loop here and the port loop below.
                    If Comm_success Then Exit For
                End If
            Next
            If Comm_success Then Exit For
        Next
        ' Reached with False when no port names exist or every port and setting failed.
        If Comm_success = False Then
            MsgBox("This Meter have no communication function!!", , "")
        End If
    End Sub

    ''' <summary>
    ''' Hide keeps this form instance alive, so it can be shown again with its state intact.
    ''' </summary>
    Private Sub PBClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBClose.Click
        PBClose.Image = My.Resources.Button_Close1_Enter
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Each picture button uses the same three images: the plain one on leave, _Move on hover and
    ''' release, and _Enter while pressed.
    ''' </summary>
    Private Sub PBClose_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBClose.MouseEnter
        PBClose.Image = My.Resources.Button_Close1_Move
    End Sub

    Private Sub PBClose_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBClose.MouseLeave
        PBClose.Image = My.Resources.Button_Close1
    End Sub

    Private Sub PBClose_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PBClose.MouseUp
        PBClose.Image = My.Resources.Button_Close1_Move
    End Sub

    Private Sub PBClose_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PBClose.MouseDown
        PBClose.Image = My.Resources.Button_Close1_Enter
    End Sub

    Private Sub PBHelp_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PBHelp.MouseDown
        PBHelp.Image = My.Resources.Button_Help_Enter
    End Sub

    Private Sub PBHelp_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBHelp.MouseLeave
        PBHelp.Image = My.Resources.Button_Help
    End Sub

    Private Sub PBHelp_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PBHelp.MouseUp
        PBHelp.Image = My.Resources.Button_Help_Move
    End Sub

    Private Sub PBHelp_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBHelp.MouseEnter
        PBHelp.Image = My.Resources.Button_Help_Move
    End Sub

    Private Sub PBConnectTest_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PBConnectTest.MouseDown
        PBConnectTest.Image = My.Resources.Button_Connect_Enter
    End Sub

    Private Sub PBConnectTest_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBConnectTest.MouseLeave
        PBConnectTest.Image = My.Resources.Button_Connect
    End Sub

    Private Sub PBConnectTest_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PBConnectTest.MouseUp
        PBConnectTest.Image = My.Resources.Button_Connect_Move
    End Sub

    Private Sub PBConnectTest_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBConnectTest.MouseEnter
        PBConnectTest.Image = My.Resources.Button_Connect_Move
    End Sub

    Private Sub PBLiveUpdate_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PBLiveUpdate.MouseDown
        PBLiveUpdate.Image = My.Resources.Button_Update_Enter
    End Sub

    Private Sub PBLiveUpdate_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBLiveUpdate.MouseEnter
        PBLiveUpdate.Image = My.Resources.Button_Update_Move
    End Sub

    Private Sub PBLiveUpdate_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBLiveUpdate.MouseLeave
        PBLiveUpdate.Image = My.Resources.Button_Update
    End Sub

    Private Sub PBLiveUpdate_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PBLiveUpdate.MouseUp
        PBLiveUpdate.Image = My.Resources.Button_Update_Move
    End Sub


    ''' <summary>
    ''' The tooltip texts come from resource keys; the trailing comments give the Chinese wording.
    ''' </summary>
    Private Sub setToolTip()
        TT_AboutMe.SetToolTip(PBLiveUpdate, MainForm.rm.GetString("Button_LiveUpdate"))  '"線上更新"
        TT_AboutMe.SetToolTip(PBHelp, MainForm.rm.GetString("Button_Help"))              ' "說明書"
        TT_AboutMe.SetToolTip(PBConnectTest, MainForm.rm.GetString("Button_ComTest"))    ' "通訊測試"
        TT_AboutMe.SetToolTip(PBClose, MainForm.rm.GetString("Button_Close"))            ' "關閉"
    End Sub

    ''' <summary>
    ''' Any exception from LiveUpdate is caught by the worker and passed to
    ''' bgWork_RunWorkerCompleted as e.Error.
    ''' </summary>
    Private Sub bgWork_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        LiveUpdate()
    End Sub

    ''' <summary>
    ''' Any exception from ConnectTest, such as a bad port name, reaches bgWork1_RunWorkerCompleted
    ''' as e.Error.
    ''' </summary>
    Private Sub bgWork1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        ConnectTest()
    End Sub


    ''' <summary>
    ''' Runs on the UI thread once the work ends, even if it threw, so the busy picture always gets
    ''' hidden and an error is shown.
    ''' </summary>
    Private Sub bgWork1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        PB1.Visible = False
        If e.Error IsNot Nothing Then MessageBox.Show(e.Error.Message)
    End Sub

    Private Sub bgWork_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        PB1.Visible = False
        If e.Error IsNot Nothing Then MessageBox.Show(e.Error.Message)
    End Sub

End Class
