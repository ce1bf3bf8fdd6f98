' Each test opens the updater's form as the program creates it, in a fresh working folder, and
' presses the button named answer in each dialog that the form opens.
Public Class UpdaterTests
    Implements IDisposable

    ''' <summary>
    ''' Most tests use this 64-bit exe name as the main exe whose presence keeps the form open; the
    ''' theory below also tries the 32-bit name.
    ''' </summary>
    Private Const Main64 As String = "Medlexo Ultimate 64bit.exe"
    ''' <summary>
    ''' Each test instance gets its own random temp folder when it is constructed, so files from one
    ''' test never reach another; Dispose deletes the folder recursively.
    ''' </summary>
    Private ReadOnly folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
    ''' <summary>
    ''' PATH is saved because one test prepends a folder to it, and Dispose puts it back.
    ''' </summary>
    Private ReadOnly searchPath As String = Environment.GetEnvironmentVariable("PATH")
    Private dialogs As Integer
    Private answer As String = "OK"
    ''' <summary>
    ''' Ticks every 100 ms from construction, so it can answer modal dialogs that the form opens
    ''' while a test is blocked inside Show or PerformClick.
    ''' </summary>
    Private WithEvents answerer As New Timer With {.Interval = 100, .Enabled = True}

    Public Sub New()
        ' Relative names used by Open, by the tests and by the form resolve against this folder.
        Environment.CurrentDirectory = folder
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        answerer.Dispose()
        ' Copied to an array first, because disposing a form removes it from OpenForms during the
        ' loop.
        For Each open As Form In Application.OpenForms.OfType(Of Form).ToArray()
            open.Dispose()
        Next
        Environment.SetEnvironmentVariable("PATH", searchPath)
        ' Moves the process out of the folder before the folder is deleted.
        Environment.CurrentDirectory = Path.GetTempPath()
        Directory.Delete(folder, True)
    End Sub

    Private Sub PressAnswer(sender As Object, e As EventArgs) Handles answerer.Tick
        ' Each tick presses at most one button, on the first form that has one labelled with the
        ' answer, and counts it; other dialogs wait for later ticks.
        For Each dialog As Form In Application.OpenForms
            Dim pressed As Button = dialog.Controls.OfType(Of Button).FirstOrDefault(Function(b) b.Text = answer)
            ' Skips the updater form itself, so its own buttons are never pressed here.
            If pressed IsNot Nothing AndAlso Not TypeOf dialog Is MedlexoUpdater Then
                dialogs += 1
                pressed.PerformClick()
                Exit Sub
            End If
        Next
    End Sub

    ' Writes the named files, relative to the working folder, then shows the form; Load runs.
    Private Function Open(ParamArray files As String()) As MedlexoUpdater
        For Each name As String In files
            Directory.CreateDirectory(Path.GetDirectoryName(Path.GetFullPath(name)))
            ' Each file holds its own name as text, so a later check can tell which source a copy
            ' came from.
            File.WriteAllText(name, name)
        Next
        Dim updater As New MedlexoUpdater()
        updater.Show()
        Return updater
    End Function

    ' An ffmpeg.exe that runs here: a shell script with its run bit.
    Private Sub WriteFfmpeg(name As String)
        Directory.CreateDirectory(Path.GetDirectoryName(Path.GetFullPath(name)))
        File.WriteAllText(name, "#!/bin/sh" & vbLf & "echo ffmpeg" & vbLf)
        ' Waits for chmod so the script can run as soon as Load probes for it.
        Process.Start("chmod", "+x """ & name & """").WaitForExit()
    End Sub

    <Theory, InlineData(Main64), InlineData("Medlexo Ultimate 32bit.exe")>
    Sub StartsBesideTheMainExe(mainExe As String)
        Dim updater = Open(mainExe)
        Assert.True(updater.Visible)
        Assert.True(updater.ffmpegButton.Enabled AndAlso updater.ytdlButton.Enabled AndAlso updater.Button1.Enabled)
        Assert.Equal(0, dialogs)
    End Sub

    <Fact>
    Sub WithoutTheMainExeTellsWhereToPutItAndExits()
        Dim updater = Open()
        ' One dialog is answered, and then the form has closed itself.
        Assert.Equal(1, dialogs)
        Assert.True(updater.IsDisposed)
    End Sub

    <Theory, InlineData(True), InlineData(False)>
    Sub ProbeFindsOnlyAnFfmpegOutsideTheWorkingFolder(onPath As Boolean)
        WriteFfmpeg("ffmpeg.exe")
        If onPath Then WriteFfmpeg(Path.Combine("elsewhere", "ffmpeg.exe"))
        ' PATH gets the elsewhere folder in both cases, but that folder only exists when onPath is
        ' true, so the working-folder copy alone must not set the button to Ok.
        Environment.SetEnvironmentVariable("PATH", Path.Combine(folder, "elsewhere") & Path.PathSeparator & searchPath)
        Dim updater = Open(Main64)
        Assert.Equal(onPath, updater.ffmpegButton.Text = "Ok" AndAlso Not updater.ffmpegButton.Enabled)
        Assert.True(File.Exists("ffmpeg.exe"))
    End Sub

    <Fact>
    Sub PinRecordsTheMainExeAndRemovesTheHelper()
        ' On Unix, .NET resolves ApplicationData from XDG_CONFIG_HOME, so the pin list is written
        ' inside the test folder.
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", folder)
        Open(Main64).Button1.PerformClick()
        Dim pins As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "taskbar-pins.txt")
        ' The list must hold exactly one line: the full path of the main exe.
        Assert.Equal({Path.GetFullPath(Main64)}, File.ReadAllLines(pins))
        Assert.False(File.Exists("aaaa.exe"))
    End Sub

    <Theory, InlineData(True), InlineData(False)>
    Sub ChosenFfmpegFolderIsCopiedIntoBin(holdsFfmpeg As Boolean)
        Dim chosen As String = Path.Combine(folder, "chosen")
        Dim updater = Open(Main64, Path.Combine(chosen, "presets", "libx264.ffpreset"))
        ' Written after Open, so Load sees only the presets folder and the search happens on the
        ' click.
        If holdsFfmpeg Then File.WriteAllText(Path.Combine(chosen, "ffmpeg.exe"), "")
        updater.FolderBrowserDialog.SelectedPath = chosen
        updater.ffmpegButton.PerformClick()
        Assert.Equal(holdsFfmpeg, File.Exists(Path.Combine("bin", "ffmpeg.exe")) AndAlso File.Exists(Path.Combine("bin", "presets", "libx264.ffpreset")))
        Assert.Equal(holdsFfmpeg, updater.ffmpegButton.Text = "Ok" AndAlso Not updater.ffmpegButton.Enabled)
        Assert.Equal(If(holdsFfmpeg, 1, 2), dialogs) ' the folder, then "not found"
    End Sub

    <Fact>
    Sub ChosenYoutubeDlIsCopiedToYtdl()
        Dim updater = Open(Main64, "youtube-dl.exe")
        updater.OpenFileDialog.FileName = Path.GetFullPath("youtube-dl.exe")
        ' The file dialog's button reads Open, so the answer changes before the click.
        answer = "Open"
        updater.ytdlButton.PerformClick()
        ' The copied file's text equals the source file's name, which shows it came from the
        ' chosen file.
        Assert.Equal("youtube-dl.exe", File.ReadAllText(Path.Combine("ytdl", "ytdl.exe")))
        Assert.Equal("Ok", updater.ytdlButton.Text)
    End Sub

    <Theory, InlineData("No"), InlineData("Yes")>
    Sub OldYoutubeDlIsKeptOrDeletedAsAnswered(reply As String)
        ' Set before Open because the question is asked during Load.
        answer = reply
        Dim updater = Open(Main64, Path.Combine("ytdl", "ytdl.exe"))
        Assert.Equal(1, dialogs)
        Assert.Equal(reply = "No", File.Exists(Path.Combine("ytdl", "ytdl.exe")))
        Assert.Equal(reply = "Yes", updater.ytdlButton.Enabled)
    End Sub
End Class
