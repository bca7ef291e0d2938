''' <summary>What both programs do, run as their users run them (see Desktop).</summary>
Public Class ProgramTests
    Const UPGRADER As String = "FWU_V100_MB"
    Const READER As String = "FWU1768"
    Const GREEN As String = "00FF00"
    Const RED As String = "FF0000"

    <Fact>
    Public Sub EachProgramStartsInItsMode()
        Using d As New Desktop
            d.Start(UPGRADER, "FWU V100 MB")
            Assert.NotEqual("", Desktop.Visible("UPGRADE"))
            Assert.Equal("", Desktop.Visible("GET ERROR LOG"))
        End Using
        Using d As New Desktop
            d.Start(READER, "ERRORLOG READER V100")
            Assert.NotEqual("", Desktop.Visible("GET ERROR LOG"))
            Assert.Equal("", Desktop.Visible("UPGRADE"))
        End Using
    End Sub

    ' Starts a copy of the upgrader whose firmware file holds bin (none when Nothing), presses the
    ' convert button and answers the message boxes; gives how many there were.
    Private Function Convert(ByVal d As Desktop, ByVal bin() As Byte) As Integer
        For Each f As String In Directory.GetFiles(Desktop.Programs)
            If Not f.EndsWith(".bin") Then File.Copy(f, Path.Combine(d.Work, Path.GetFileName(f)))
        Next
        If bin IsNot Nothing Then File.WriteAllBytes(Path.Combine(d.Work, "ARM1768_100.bin"), bin)
        Dim w As String = d.Start(UPGRADER, "FWU V100 MB", d.Work)
        ' The convert button sits in the part of the form that the compact layout hides; a click made
        ' before the form has taken its new size is lost.
        Desktop.Run("xdotool", "windowsize " & w & " 700 720")
        For tries As Integer = 1 To 3
            Desktop.Click("Convert BIN")
            If Desktop.WaitFor(Function() Desktop.Visible(UPGRADER) <> "", 5) Then Exit For
        Next
        Return Desktop.Answer(UPGRADER)
    End Function

    <Fact>
    Public Sub ConversionWritesOnePmLinePerBlockThatHoldsData()
        Using d As New Desktop
            ' Block 0 all 0x01, block 1 erased (all 0xFF), block 2 two bytes then the end of the file.
            Dim bin As New List(Of Byte)(Enumerable.Repeat(CByte(1), 256))
            bin.AddRange(Enumerable.Repeat(CByte(&HFF), 256))
            bin.AddRange({&H12, &H34})
            Assert.Equal(2, Convert(d, bin.ToArray()))
            Dim lines() As String = File.ReadAllLines(Path.Combine(d.Work, "xx.vb"))
            Assert.Equal({"Module xx", "public sub initpm()",
                          vbTab & "pm(0)=""X00200100" & String.Concat(Enumerable.Repeat("01", 256)) & "Y""",
                          vbTab & "pm(1)=""X0022FD48" & "1234" & String.Concat(Enumerable.Repeat("FF", 254)) & "Y""",
                          vbTab & "lastline =  1", "end sub", "End Module", ""}, lines)
        End Using
    End Sub

    <Fact>
    Public Sub ConversionReportsAMissingFirmwareFile()
        Using d As New Desktop
            ' The file name, then the error, and no "Conversion Completed".
            Assert.Equal(2, Convert(d, Nothing))
        End Using
    End Sub

    <Fact>
    Public Sub UpgradeProgramsTheFirmwareIntoTheBoard()
        Using d As New Desktop
            d.Link(3)
            d.Start(UPGRADER, "FWU V100 MB")
            Desktop.Click("UPGRADE")
            Assert.True(Desktop.WaitFor(Function() d.BoardLog().Contains("X99Y")), d.BoardLog())
            Dim firmware() As Byte = File.ReadAllBytes(Path.Combine(Desktop.Programs, "ARM1768_100.bin"))
            Dim flash() As Byte = File.ReadAllBytes(Path.Combine(d.Work, "flash.bin"))
            Assert.Equal(firmware, flash.Skip(&H2000).Take(firmware.Length))
            Assert.All(flash.Take(&H2000).Concat(flash.Skip(&H2000 + firmware.Length)), Sub(b) Assert.Equal(&HFF, b))
            Assert.NotEqual("", Desktop.Visible("COM3"))
            Assert.True(Desktop.WaitFor(Function() Desktop.Colour("UPGRADE") = GREEN))
        End Using
    End Sub

    <Fact>
    Public Sub UpgradeStopsRedWhenTheBoardRefusesALine()
        Using d As New Desktop
            ' A flash that ends at 0x2000 refuses the first line.
            File.WriteAllBytes(Path.Combine(d.Work, "flash.bin"), Enumerable.Repeat(CByte(&HFF), &H2000).ToArray())
            d.Link(3)
            d.Start(UPGRADER, "FWU V100 MB")
            Desktop.Click("UPGRADE")
            Assert.True(Desktop.WaitFor(Function() Desktop.Colour("UPGRADE") = RED))
            Threading.Thread.Sleep(1000)
            Assert.Equal(1, d.BoardLog().Split(ControlChars.Lf).Count(Function(l) l.StartsWith("X0020")))
            Assert.DoesNotContain("X99Y", d.BoardLog())
        End Using
    End Sub

    <Fact>
    Public Sub UpgradeSaysWhenThereIsNoPortOrNoAnswer()
        Using d As New Desktop
            d.Start(UPGRADER, "FWU V100 MB")
            Desktop.Click("UPGRADE")
            ' "COM port NOT found": the port label stays "------".
            Assert.Equal(1, Desktop.Answer(UPGRADER))
            Assert.NotEqual("", Desktop.Visible("------"))
            Assert.Equal(RED, Desktop.Colour("UPGRADE"))
        End Using
        Using d As New Desktop
            d.Link(4, "sleep 60")
            d.Start(UPGRADER, "FWU V100 MB")
            Desktop.Click("UPGRADE")
            ' "Device NOT found": the port label shows the port it found.
            Assert.Equal(1, Desktop.Answer(UPGRADER))
            Assert.NotEqual("", Desktop.Visible("COM4"))
            Assert.Equal(RED, Desktop.Colour("UPGRADE"))
        End Using
    End Sub

    ' Starts the reader with the board on COM5, presses GET ERROR LOG (after checking "Erase Error log
    ' after reading" when eraseLog) and gives the lines of the errlog.txt it wrote.
    Private Function GetErrorLog(ByVal d As Desktop, ByVal eraseLog As Boolean) As String()
        d.Link(5)
        d.Start(READER, "ERRORLOG READER V100")
        If eraseLog Then Desktop.Click("Erase Error log after reading")
        Desktop.Click("GET ERROR LOG")
        Dim errlog As String = Path.Combine(d.Work, "C:", "errlog.txt")
        Assert.True(Desktop.WaitFor(Function() File.Exists(errlog) AndAlso Desktop.Colour("GET ERROR LOG") = GREEN))
        Return File.ReadAllLines(errlog)
    End Function

    <Fact>
    Public Sub GetErrorLogWritesTheBoardsRecordsAndErasesItsLog()
        Using d As New Desktop
            Dim records() As String = {"01-12-2026;10:00:01;3000;1.2;25;0.9;22;40;12;0;Overtemp", "02-12-2026;11:30:00;0;0.0;20;0.9;21;35;0;1;No flow"}
            File.WriteAllLines(Path.Combine(d.Work, "boardlog.txt"), records)
            Dim lines() As String = GetErrorLog(d, True)
            Assert.Contains("Records: 2", lines)
            Assert.Equal(records, lines.SkipWhile(Function(l) Not l.StartsWith("Date;Time;")).Skip(2).Take(2))
            Assert.Equal("", File.ReadAllText(Path.Combine(d.Work, "boardlog.txt")))
        End Using
        Using d As New Desktop
            ' A board without records: no "#" arrives, and the count stays 0.
            Assert.Contains("Records: 0", GetErrorLog(d, False))
        End Using
    End Sub
End Class
