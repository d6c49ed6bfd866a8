Imports System.ComponentModel
Imports System.Net
Public Class Downloader
    Public Event Completed(ByVal sender As Object, ByVal e As EventArgs)

    Private sFolderPenyimpan As String = Nothing
    Private sAntrian As Queue(Of String)
    Private sFileTujuan As String = Nothing
    Private WithEvents wcUnduh As New WebClient

    Public Sub setFolderPenyimpan(ByVal pFolder As String)
        sFolderPenyimpan = pFolder
    End Sub

    Public Sub setPesan(ByVal pPesan As String)
        lblPesan.Text = pPesan
    End Sub

    ''' <summary>
    ''' Downloads the URLs in txtFilesToDownload, one a line and one after another, each saved under
    ''' the URL's last part; Completed is raised once all are saved.
    ''' </summary>
    Public Sub doStart()
        sAntrian = New Queue(Of String)(txtFilesToDownload.Lines.Where(Function(s) Trim(s) <> ""))
        unduhBerikutnya()
    End Sub

    Private Sub unduhBerikutnya()
        If sAntrian.Count = 0 Then
            RaiseEvent Completed(Me, EventArgs.Empty)
            Exit Sub
        End If
        Dim sURL As String = Trim(sAntrian.Dequeue())
        ProgressBar1.Value = 0
        sFileTujuan = sFolderPenyimpan & "\" & Mid(sURL, InStrRev(sURL, "/") + 1)
        wcUnduh.DownloadFileAsync(New Uri(sURL), sFileTujuan)
    End Sub

    Private Sub wcUnduh_DownloadProgressChanged(ByVal sender As Object, ByVal e As DownloadProgressChangedEventArgs) Handles wcUnduh.DownloadProgressChanged
        ProgressBar1.Value = e.ProgressPercentage
    End Sub

    ' A failed download shows its error in place of the message and the queue stops there; the
    ' partial file goes, so that the next opening downloads it again.
    Private Sub wcUnduh_DownloadFileCompleted(ByVal sender As Object, ByVal e As AsyncCompletedEventArgs) Handles wcUnduh.DownloadFileCompleted
        If e.Error IsNot Nothing Then
            IO.File.Delete(sFileTujuan)
            lblPesan.Text = "Download gagal: " & e.Error.Message
        Else
            ProgressBar1.Value = 100
            unduhBerikutnya()
        End If
    End Sub
End Class
