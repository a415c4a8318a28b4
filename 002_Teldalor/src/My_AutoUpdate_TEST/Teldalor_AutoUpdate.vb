Imports System
Imports System.Collections.Generic
Imports System.Net
Imports System.Xml


Namespace Global.My_AutoUpdate_TEST

''' <summary>
''' Checks an update server's XML manifest against the running version. When they differ, it
''' downloads a separate updater executable and starts it.
''' </summary>
Class Teldalor_AutoUpdate
    Private myWebClient As WebClient
    Dim ListOfArgs As List(Of String)
    Private sProductName As String = ""
    Private sfile As String = "Teldalor_Update.xml"

    Private sRemoteUri As String = ""
    Public COMMAND As String = ""
    Private doc_Update As New System.Xml.XmlDocument
    ''' <summary>
    ''' Maps each child element name under the manifest's root to that element's text; AutoUpdate
    ''' reads the Version entry.
    ''' </summary>
    Private updateItems As New Hashtable

    ''' <summary>
    ''' Return codes: -2 if the manifest cannot be downloaded or parsed, and 0 if its root has no
    ''' children. 1 if its Version equals Application.ProductVersion, and 2 once the updater process
    ''' starts. -1 if starting the updater fails, and -3 if downloading it fails.
    ''' </summary>
    Function AutoUpdate(ByVal sRemotePath As String, _
                           ByVal sProductName As String) As Integer
        myWebClient = New WebClient()
        ' The path is lowercased before the scheme is stripped, so an upper-case scheme prefix is
        ' removed too. The product name keeps its case, and a trailing slash ends the base URI.
        sRemotePath = sRemotePath.ToLower()
        sRemotePath = sRemotePath.Replace("http://", "")
        sRemoteUri = "http://" + sRemotePath + "/" + sProductName + "/"

        Try

            updateItems.Clear()
            myWebClient.DownloadFile(sRemoteUri + sfile, Application.StartupPath + "/" + sfile)
            doc_Update.Load(Application.StartupPath + "/" + sfile)
            Dim childnodeColl As XmlNodeList = doc_Update.DocumentElement.ChildNodes
            For Each xmlnode As XmlNode In childnodeColl

                ' Hashtable.Add throws on a repeated element name; that lands in the Catch and
                ' returns -2.
                updateItems.Add(xmlnode.Name, xmlnode.InnerText)
            Next
        Catch
            MessageBox.Show("下載更新檔(Teldalor_Update.xml) 錯誤!!")
            Return -2
        End Try

        If updateItems.Count = 0 Then
            Return 0
        End If

        Dim sNewVersion As String = updateItems("Version").ToString()
        Dim sOldVersion As String = Application.ProductVersion
        ' Plain string comparison, so any difference, older or newer, leads to the updater
        ' download.
        If sNewVersion = sOldVersion Then
            Return 1
        End If


        If LoadAutoUpdate_EXE() = True Then
            Try
                Dim p As System.Diagnostics.Process = System.Diagnostics.Process.Start(Application.StartupPath + "\Teldalor_AutoUpdate_EXE.exe")
                p.PriorityBoostEnabled = True
                Return 2
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                Return -1
            End Try
        Else
            Return -3
        End If
    End Function

    ''' <summary>
    ''' Replaces the updater executable. An existing copy is renamed to a time-stamped backup,
    ''' restored if the download fails, and deleted once it succeeds. Returns False only when the
    ''' download fails.
    ''' </summary>
    Private Function LoadAutoUpdate_EXE() As Boolean
        If System.IO.File.Exists(Application.StartupPath + "\Teldalor_AutoUpdate_EXE.exe") Then

            Dim sNewFile As String = ""
            ' Date and time parts are appended without zero padding, so month 1 day 12 and month
            ' 11 day 2 both give the digits 112.
            sNewFile = Application.StartupPath + "\Teldalor_AutoUpdate_EXE.exe" + "_" + System.DateTime.Now.Year.ToString() + System.DateTime.Now.Month.ToString() + System.DateTime.Now.Day.ToString()
            sNewFile += System.DateTime.Now.Hour.ToString() + System.DateTime.Now.Minute.ToString() + System.DateTime.Now.Second.ToString()

            Try
                System.IO.File.Move(Application.StartupPath + "\Teldalor_AutoUpdate_EXE.exe", sNewFile)
                myWebClient.DownloadFile(sRemoteUri + "\Teldalor_AutoUpdate_EXE.exe", Application.StartupPath + "\Teldalor_AutoUpdate_EXE.exe")
            Catch
                If System.IO.File.Exists(sNewFile) Then System.IO.File.Move(sNewFile, Application.StartupPath + "\Teldalor_AutoUpdate_EXE.exe")
                MessageBox.Show("AutoUpdate 程式下載失敗")
                Return False
            End Try
            System.IO.File.Delete(sNewFile)
        Else
            Try
                myWebClient.DownloadFile(sRemoteUri + "\Teldalor_AutoUpdate_EXE.exe", Application.StartupPath + "\Teldalor_AutoUpdate_EXE.exe")
            Catch
                MessageBox.Show("AutoUpdate 程式下載失敗")
                Return False
            End Try
        End If
        Return True

    End Function
    ''' <summary>
    ''' Appends every element of temp to TempList and returns that same list object rather than a
    ''' new one.
    ''' </summary>
    Private Function ConvertStringToList(ByVal temp As String(), ByVal TempList As List(Of String)) As List(Of String)
        Dim i As Integer = 0
        For i = 0 To temp.Length - 1
            TempList.Add(temp(i))
        Next
        Return TempList
    End Function

End Class
End Namespace
