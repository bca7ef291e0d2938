Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the built programs as their users do, under the tests' X display (DISPLAY) with
''' MONO_IOMAP=all, in a working folder of the test's own, and works their windows with xdotool.
''' Each wait is bounded; Dispose ends every process it started.
''' </summary>
Public Class Desktop
    Implements IDisposable

    Public Shared ReadOnly Programs As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "programs")
    Public ReadOnly Work As String = Path.Combine(Path.GetTempPath(), "fwu" & Guid.NewGuid().ToString("N"))
    Private ReadOnly started As New List(Of Process)

    Public Sub New()
        ' "C:\errlog.txt" lands in C:/errlog.txt under the working folder.
        Directory.CreateDirectory(Path.Combine(Work, "C:"))
    End Sub

    ''' <summary>Starts program.exe from folder and waits for its window, which it moves to the corner.</summary>
    Public Function Start(ByVal program As String, ByVal title As String, Optional ByVal folder As String = Nothing) As String
        Launch("mono " & Path.Combine(If(folder, Programs), program & ".exe"), program & ".log")
        Assert.True(WaitFor(Function() Visible(title) <> ""), "no window " & title)
        Run("xdotool", "windowmove " & Visible(title) & " 0 0")
        Return Visible(title)
    End Function

    ''' <summary>Makes the serial link COM(port) in the working folder with socat; its far end is the
    ''' board stand-in (flash.bin, boardlog.txt) unless farEnd is given. The board's commands go to board.log.</summary>
    Public Sub Link(ByVal port As Integer, Optional ByVal farEnd As String = Nothing)
        If farEnd Is Nothing Then farEnd = "mono " & Path.Combine(Programs, "Board.exe") & " flash.bin boardlog.txt"
        Launch("socat PTY,link=COM" & port & ",raw,echo=0 EXEC:'" & farEnd & "'", "board.log")
        Assert.True(WaitFor(Function() File.Exists(Path.Combine(Work, "COM" & port))), "no link")
    End Sub

    Public Function BoardLog() As String
        Return File.ReadAllText(Path.Combine(Work, "board.log"))
    End Function

    ' Starts a command line in the working folder, its output going to the file log there.
    Private Sub Launch(ByVal command As String, ByVal log As String)
        Dim info As New ProcessStartInfo("sh", "-c ""exec " & command & " >" & log & " 2>&1""") With {.UseShellExecute = False, .WorkingDirectory = Work}
        info.EnvironmentVariables("MONO_IOMAP") = "all"
        started.Add(Process.Start(info))
    End Sub

    Public Shared Function Run(ByVal file As String, ByVal args As String) As String
        Using p As Process = Process.Start(New ProcessStartInfo(file, args) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Run = p.StandardOutput.ReadToEnd().Trim()
            p.WaitForExit()
        End Using
    End Function

    ''' <summary>The id of the shown window (a form, or a control in one) whose text is name, or "".</summary>
    Public Shared Function Visible(ByVal name As String) As String
        Return Run("xdotool", "search --onlyvisible --name ""^" & name & "$""").Split(ControlChars.Lf)(0)
    End Function

    Public Shared Sub Click(ByVal name As String)
        Run("xdotool", "mousemove --window " & Visible(name) & " 8 8 click 1")
    End Sub

    ''' <summary>The colour, as #RRGGBB, inside the control whose text is name.</summary>
    Public Shared Function Colour(ByVal name As String) As String
        Return Run("import", "-window " & Visible(name) & " -crop 1x1+8+8 -depth 8 txt:-").Split("#"c).Last().Substring(0, 6)
    End Function

    ''' <summary>Answers with Return each message box titled title that shows within a few seconds of
    ''' the one before, and gives how many it answered.</summary>
    Public Shared Function Answer(ByVal title As String) As Integer
        Dim box As String = "", answered As Integer = 0
        Do While WaitFor(Function() Visible(title) <> "" AndAlso Visible(title) <> box, 6)
            box = Visible(title)
            Run("xdotool", "windowfocus " & box & " key Return")
            answered += 1
        Loop
        Return answered
    End Function

    Public Shared Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 30) As Boolean
        Dim deadline As Date = Now.AddSeconds(seconds)
        Do Until condition()
            If Now > deadline Then Return False
            Thread.Sleep(200)
        Loop
        Return True
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each p As Process In started
            If Not p.HasExited Then p.Kill()
            p.WaitForExit(5000)
        Next
        Directory.Delete(Work, True)
    End Sub
End Class
