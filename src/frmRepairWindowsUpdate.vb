Imports System.IO
''' <summary>
''' Makes sure two installer files exist in a local SETUP folder, downloads any that are missing
''' through Downloader1, and then walks the user through a four-step wizard that runs them. On load,
''' each missing file sets its own flag and swaps the download panel in. Downloads run one at a
''' time, with the connector first. tampilTahap(1) starts the wizard once no download is needed or
''' the last download has finished. cmdNext_Click moves from step to step by checking which step
''' label is visible, and it sets DialogResult OK after step 4.
''' </summary>
Public Class frmRepairWindowsUpdate
    Dim bDownloadConnector As Boolean = False
    Dim bDownloadRepair As Boolean = False
    ''' <summary>
    ''' Set only when both files are missing. It tells the Completed handler to start the repair
    ''' download after the connector download.
    ''' </summary>
    Dim bLangsungLanjutDownload As Boolean = False
    Dim sFolderSETUP As String = App_Path() & "TokoProHelper\SETUP"
    Dim sFileConnector As String = App_Path() & "TokoProHelper\SETUP\mysql-connector-net-6.4.3.msi"
    Dim sFileRepair As String = App_Path() & "TokoProHelper\SETUP\SETUP TokoProRepair.exe"
    Private Sub me_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Downloader1.setFolderPenyimpan(sFolderSETUP)

        If IO.Directory.Exists(sFolderSETUP) = False Then
            System.IO.Directory.CreateDirectory(sFolderSETUP)
        End If

        ' The two checks run separately, so both flags can be set at once.
        If IO.File.Exists(sFileConnector) = False Then
            bDownloadConnector = True
            panelDownload.Visible = True
            panelReinstall.Visible = False
        End If

        If IO.File.Exists(sFileRepair) = False Then
            bDownloadRepair = True
            panelDownload.Visible = True
            panelReinstall.Visible = False
        End If

        ' If both files are missing, the .msi download starts here and Downloader1_Completed
        ' starts the .exe download afterwards.
        If bDownloadConnector Then

            If bDownloadRepair Then
                bLangsungLanjutDownload = True
            End If

            Downloader1.setPesan("Mendownload mysql-connector-net...")
            Downloader1.txtFilesToDownload.Text = "https://files.example/TokoProHelper/BARUAN/mysql-connector-net-6.4.3.msi"
            Downloader1.doStart()
        Else
            If bDownloadRepair = True Then
                Downloader1.setPesan("Mendownload TokoProRepair...")
                Downloader1.txtFilesToDownload.Text = "https://files.example/TokoProHelper/BARUAN/SETUP TokoProRepair.exe"
                Downloader1.doStart()
            Else
                ' Both files are already present, so there is no download and the panels stay as
                ' they are.
                tampilTahap(1)
            End If
        End If

    End Sub

    Private Sub Downloader1_Completed(sender As Object, e As EventArgs) Handles Downloader1.Completed
        If bLangsungLanjutDownload Then
            Downloader1.setPesan("Mendownload TokoProRepair...")
            Downloader1.txtFilesToDownload.Text = "https://files.example/TokoProHelper/BARUAN/SETUP TokoProRepair.exe"
            Downloader1.doStart()
            ' Cleared so that the next Completed event takes the Else branch and ends the download
            ' phase.
            bLangsungLanjutDownload = False
        Else
            panelDownload.Visible = False
            panelReinstall.Visible = True
            tampilTahap(1)
        End If

    End Sub

    Private Sub cmdNext_Click(sender As Object, e As EventArgs) Handles cmdNext.Click
        ' tampilTahap shows only one step label at a time, so only one branch runs per click.
        If lbl1.Visible Then
            tampilTahap(2)
            cmdNext.Text = "* Berikutnya *"
        ElseIf lbl2.Visible Then
            tampilTahap(3)
            cmdNext.Text = "* Berikutnya *"
        ElseIf lbl3.Visible Then
            tampilTahap(4)
            cmdNext.Text = "Selesai"
        ElseIf lbl4.Visible Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    ''' <summary>
    ''' Each step shows its own label pair and hides the other three. Steps 2 to 4 also start an
    ''' installer as soon as they are shown.
    ''' </summary>
    Private Sub tampilTahap(pTahap As Integer)
        If pTahap = 1 Then
            lbl1.Visible = True
            lbl1b.Visible = True
            lbl2.Visible = False
            lbl2b.Visible = False
            lbl3.Visible = False
            lbl3b.Visible = False
            lbl4.Visible = False
            lbl4b.Visible = False
        ElseIf pTahap = 2 Then
            lbl1.Visible = False
            lbl1b.Visible = False
            lbl2.Visible = True
            lbl2b.Visible = True
            Process.Start(sFileConnector)
            lbl3.Visible = False
            lbl3b.Visible = False
            lbl4.Visible = False
            lbl4b.Visible = False
        ElseIf pTahap = 3 Then
            lbl1.Visible = False
            lbl1b.Visible = False
            lbl2.Visible = False
            lbl2b.Visible = False
            lbl3.Visible = True
            lbl3b.Visible = True
            Process.Start(sFileConnector)
            lbl4.Visible = False
            lbl4b.Visible = False
        ElseIf pTahap = 4 Then
            lbl1.Visible = False
            lbl1b.Visible = False
            lbl2.Visible = False
            lbl2b.Visible = False
            lbl3.Visible = False
            lbl3b.Visible = False
            lbl4.Visible = True
            lbl4b.Visible = True
            Process.Start(sFileRepair)
        End If
    End Sub
End Class
