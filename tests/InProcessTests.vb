''' <summary>Parts of the programs that don't depend on the program's own name and folder, run in here.</summary>
Public Class InProcessTests
    <Fact>
    Public Sub Dec2HexKeepsTheLowDigitsOrPadsToTheWidth()
        Assert.Equal("2345", FWU_1768.ImportHEX.Dec2Hex(&H12345, 4))
        Assert.Equal("0021", FWU_1768.ImportHEX.Dec2Hex(&H21, 4))
    End Sub

    <Fact>
    Public Sub DoAllListsTheAdapterAndItsComPort()
        Using d As New Desktop
            ' An empty file named COM7 in the working folder stands for the port that DoALL should
            ' find. The current folder is switched there for the call and restored in Finally,
            ' even if DoALL throws.
            File.WriteAllText(Path.Combine(d.Work, "COM7"), "")
            Dim before As String = Environment.CurrentDirectory
            Environment.CurrentDirectory = d.Work
            Try
                FWU_1768.FindPort.DoALL()
            Finally
                Environment.CurrentDirectory = before
            End Try
        End Using
        Dim list As List(Of String) = FWU_1768.My.MyProject.Forms.Fm_Bootload.LoggerList.Items.Cast(Of String)().ToList()
        ' The comparison is exact and in order, but it skips lines that start with Device
        ' Description or Serial Number; only the description's prefix is checked, on the next
        ' line.
        Assert.Equal({"Number of devices=1", "Open OK", "Com=7", "Closed OK"}, list.Where(Function(l) Not l.StartsWith("Device Description") AndAlso Not l.StartsWith("Serial Number")))
        Assert.Contains(list, Function(l) l.StartsWith("Device Description USB Serial Port COM7"))
    End Sub
End Class
