' Continue and Exit through the built program, started with a list file as the README starts it
' (stubs/start) and clicked with xdotool; renameCurrPdf's rule in this process. pdftotext and pdftk
' start 3 s late, as on a slow machine, and GSID 103 is missing on the server and the share.
Public Class ContinueTests

    ''' <summary>
    ''' Found once for the whole class, by walking up from the test binary's folder to the first
    ''' folder that holds stubs; the stubs folder and the run folder are both taken from it.
    ''' </summary>
    Private Shared ReadOnly root As String = FindRoot()
    Private Shared ReadOnly stubs As String = IO.Path.Combine(root, "stubs")

    ''' <summary>
    ''' Runs before any test and writes sh wrappers that sleep 3 s and then exec the real tool from
    ''' /usr/bin. The new PATH puts stubs first and the wrappers second, and every process started
    ''' later inherits it, this test process's own pdftotext included.
    ''' </summary>
    Shared Sub New()
        Dim slow = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N"))).FullName
        For Each tool In {"pdftotext", "pdftk"}
            IO.File.WriteAllText(IO.Path.Combine(slow, tool), "#!/bin/sh" & vbLf & "sleep 3; exec /usr/bin/" & tool & " ""$@""" & vbLf)
            Run("chmod", "+x " & IO.Path.Combine(slow, tool))
        Next
        Environment.SetEnvironmentVariable("PATH", stubs & ":" & slow & ":" & Environment.GetEnvironmentVariable("PATH"))
    End Sub

    Private Shared Function FindRoot() As String
        Dim dir As New IO.DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        Do Until IO.Directory.Exists(IO.Path.Combine(dir.FullName, "stubs"))
            dir = dir.Parent
        Loop
        Return dir.FullName
    End Function

    ''' <summary>
    ''' Reads all of standard output before waiting, so the child never blocks on a full pipe.
    ''' Standard error is not redirected, and a tool that prints nothing gives back "".
    ''' </summary>
    Private Shared Function Run(file As String, args As String) As String
        Dim psi As New ProcessStartInfo(file, args) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using p = Process.Start(psi)
            Dim output = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return output
        End Using
    End Function

    ' The program's window, clicked at places of frmMain's designed 436x165 client, scaled to the
    ' window's own position and size.
    Private Class RunningProgram
        Private ReadOnly program As Process
        ''' <summary>
        ''' Filled from xdotool's --shell lines such as WIDTH=872; the keys X, Y, WIDTH and HEIGHT
        ''' are read by Click.
        ''' </summary>
        Private ReadOnly geometry As New Dictionary(Of String, Integer)

        Sub New(startArgs As String)
            Dim list = IO.Path.GetTempFileName()
            ' The list is not in name order, and it includes GSID 103, which is missing.
            IO.File.WriteAllText(list, "101, 103, 102" & vbLf)
            program = Process.Start(New ProcessStartInfo("bash", IO.Path.Combine(stubs, "start") & " " & startArgs & " " & list) With {.UseShellExecute = False})
            ' --sync waits for the window. If timeout stops the search after 60 s, the first line
            ' is "", and the program is killed before the assertion fails so that it does not
            ' linger.
            Dim window = Run("timeout", "60 xdotool search --sync --onlyvisible --name ""Get a List of Data Sheets""").Split(CChar(vbLf))(0)
            If window = "" Then program.Kill()
            Assert.NotEqual("", window)
            ' Lines that do not split into exactly two parts, such as the trailing empty line, are
            ' skipped.
            For Each pair In Run("xdotool", "getwindowgeometry --shell " & window).Split(CChar(vbLf))
                Dim kv = pair.Split("="c)
                If kv.Length = 2 Then geometry(kv(0)) = CInt(kv(1))
            Next
        End Sub

        Sub Click(x As Integer, y As Integer)
            ' Scales designed client coordinates to the real window with integer division: with
            ' WIDTH 872, x 188 lands at X + 376.
            Run("xdotool", String.Format("mousemove {0} {1} click 1", geometry("X") + x * geometry("WIDTH") \ 436, geometry("Y") + y * geometry("HEIGHT") \ 165))
            ' The pause gives the form time to react before the next input.
            Threading.Thread.Sleep(500)
        End Sub

        Function Ended() As Boolean
            ' Waits up to 60 s. On timeout it kills the program, so later tests are not blocked,
            ' and returns False so the caller's Assert.True fails.
            If program.WaitForExit(60000) Then Return True
            program.Kill()
            Return False
        End Function
    End Class

    ''' <summary>
    ''' Clicks the output box, replaces its text with a fresh path and clicks Continue. It then
    ''' waits for the OK box, clicks it, requires the program to exit, and splits pdftotext's output
    ''' on form feeds. pdftotext ends each page with a form feed, so two merged sheets give three
    ''' elements, the last one empty.
    ''' </summary>
    Private Shared Function ContinueTo(program As RunningProgram) As String()
        Dim outFile = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".pdf")
        program.Click(188, 109)
        ' End, then shift+Home, selects any existing text so the typed path replaces it.
        Run("xdotool", "key End shift+Home")
        Run("xdotool", "type --delay 20 " & outFile)
        program.Click(252, 141)
        Dim ok = Run("timeout", "60 xdotool search --sync --onlyvisible --name ^OK$").Split(CChar(vbLf))(0)
        Assert.NotEqual("", ok)
        Run("xdotool", "mousemove --window " & ok & " 5 5 click 1")
        Assert.True(program.Ended())
        Return Run("pdftotext", outFile & " -").Split(ChrW(12))
    End Function

    <Fact>
    Public Sub ContinueMergesEnglishSheetsByFtpInNameOrder()
        Dim pages = ContinueTo(New RunningProgram(""))
        Assert.Equal(3, pages.Length)
        ' 101 is the MN 12 C sheet, so AB 7 coming first shows the pages follow PrideRio names,
        ' not list order.
        Assert.Contains("PrideRio Name: AB 7", pages(0))
        Assert.Contains("PrideRio Name: MN 12 C", pages(1))
        Assert.Contains("ENGLISH UNITS", pages(0) & pages(1))
    End Sub

    <Fact>
    Public Sub ContinueMergesMetricSheetsFromTheShareInNameOrder()
        Dim program As New RunningProgram("--share")
        Dim ftpLog = IO.Path.Combine(root, "run", "ftp.log")
        ' The log length before the run lets Substring check only the lines this run added.
        Dim logged = IO.File.ReadAllText(ftpLog).Length
        program.Click(276, 84)
        Dim pages = ContinueTo(program)
        Assert.Equal(3, pages.Length)
        Assert.Contains("PrideRio Name: AB 7", pages(0))
        Assert.Contains("PrideRio Name: MN 12 C", pages(1))
        Assert.Contains("METRIC UNITS", pages(0) & pages(1))
        ' No RETR in the new part of the log means nothing was downloaded over FTP.
        Assert.DoesNotContain("RETR", IO.File.ReadAllText(ftpLog).Substring(logged))
    End Sub

    <Fact>
    Public Sub ExitRemovesTheWorkFolderAndEnds()
        Dim program As New RunningProgram("")
        Dim workFolder = IO.Path.Combine(root, "run", workDir)
        Assert.True(IO.Directory.Exists(workFolder))
        program.Click(342, 141)
        Assert.True(program.Ended())
        Assert.False(IO.Directory.Exists(workFolder))
    End Sub

    <Fact>
    Public Sub SheetIsRenamedAfterPrideRioNameAndMonumentType()
        Dim renamed = workDir & "\MN-12-C Disk.pdf"
        ' Deleting first proves that renameCurrPdf is what creates the file.
        IO.File.Delete(renamed)
        IO.File.Copy(IO.Path.Combine(stubs, "ftp/geod/PDF Single Sheet/GSID_101.pdf"), tmpFileName, True)
        renameCurrPdf()
        Assert.True(IO.File.Exists(renamed))
        Assert.False(IO.File.Exists(tmpFileName))
    End Sub

End Class
