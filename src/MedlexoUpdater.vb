Imports System.IO

Public Class MedlexoUpdater

    ''' <summary>
    ''' Quoted file name of the main executable found at load, passed as the argument when the
    ''' bundled program runs.
    ''' </summary>
    Private exeArgument As String

    Private Sub MedlexoUpdater_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Paths are relative to the working directory, and the 64bit name is checked first, so it
        ' wins when both exist.
        If File.Exists("Medlexo Ultimate 64bit.exe") Then
            exeArgument = ControlChars.Quote & "Medlexo Ultimate 64bit.exe" & ControlChars.Quote
        ElseIf File.Exists("Medlexo Ultimate 32bit.exe") Then
            exeArgument = ControlChars.Quote & "Medlexo Ultimate 32bit.exe" & ControlChars.Quote
        Else
            MsgBox("Put me to Medlexo directory" & vbCrLf & "把我放入 魔力玄(Medlexo) 目录")
            Application.Exit()
            Exit Sub
        End If

        ' The local ffmpeg.exe is moved aside so the probe cannot start it from the current
        ' directory and only finds a copy found elsewhere.
        Call TryRename("ffmpeg.exe", "ffmpeg.medlexo")
        Dim probeInfo As ProcessStartInfo = New ProcessStartInfo With {.FileName = "ffmpeg.exe", .RedirectStandardOutput = True, .Arguments = "-L", .UseShellExecute = False}
        ' If no ffmpeg can be started, the Win32Exception is swallowed and the button stays
        ' enabled.
        Try
            Using probe As Process = Process.Start(probeInfo)
                If probe.StandardOutput.ReadToEnd IsNot Nothing Then Call MarkDone(ffmpegButton)
            End Using
        Catch ex As System.ComponentModel.Win32Exception
        End Try
        ' Restores the local name; a failed rename is silently ignored.
        Call TryRename("ffmpeg.medlexo", "ffmpeg.exe")

        If File.Exists(Path.Combine("ytdl", "ytdl.exe")) Then
            ' Yes deletes the old copy so the user must pick a new one; No keeps it and marks the
            ' step done.
            If MsgBox("Ytdl.exe existed, do you want to delete the old one?" & vbCrLf & "已有 ytdl.exe, 你想删掉旧的吗?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                File.Delete(Path.Combine("ytdl", "ytdl.exe"))
            Else
                Call MarkDone(ytdlButton)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Disabling the button stops the step from being repeated.
    ''' </summary>
    Public Sub MarkDone(ByRef target As Button)
        target.Enabled = False
        target.ForeColor = Color.LightGreen
        target.Text = "Ok"
    End Sub

    ''' <summary>
    ''' Swallows every exception, such as a missing source or an existing destination.
    ''' </summary>
    Public Sub TryRename(ByRef source As String, ByRef destination As String)
        Try
            My.Computer.FileSystem.RenameFile(source, destination)
        Catch
        End Try
    End Sub

    Private Sub ffmpegButton_Click(sender As Object, e As EventArgs) Handles ffmpegButton.Click
        If FolderBrowserDialog.ShowDialog = DialogResult.OK Then
            If File.Exists(Path.Combine(FolderBrowserDialog.SelectedPath, "ffmpeg.exe")) Then
                Directory.CreateDirectory("bin")
                ' Copies the whole selected folder into bin, overwriting files already there.
                FileIO.FileSystem.CopyDirectory(FolderBrowserDialog.SelectedPath, "bin", True)
                Call MarkDone(ffmpegButton)
                Exit Sub
            End If
            MsgBox("FFmpeg.exe is not found" & vbCrLf & "没找到 FFmpeg.exe")
        End If
    End Sub

    Private Sub ytdlButton_Click(sender As Object, e As EventArgs) Handles ytdlButton.Click
        If OpenFileDialog.ShowDialog = DialogResult.OK Then
            Directory.CreateDirectory("ytdl")
            File.Copy(OpenFileDialog.FileName, Path.Combine("ytdl", "ytdl.exe"), True)
            Call MarkDone(ytdlButton)
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' The Finally deletes the extracted file even when starting it throws.
        File.WriteAllBytes("aaaa.exe", My.Resources.a)
        Dim runit As ProcessStartInfo = New ProcessStartInfo With {.FileName = "aaaa.exe", .Arguments = exeArgument}
        Try
            Using proc As Process = Process.Start(runit)
                proc.WaitForExit()
            End Using
        Finally
            File.Delete("aaaa.exe")
        End Try

    End Sub

End Class
