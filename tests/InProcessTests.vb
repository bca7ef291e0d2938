''' <summary>Parts of the programs that don't depend on the program's own name and folder, run in here.</summary>
Public Class InProcessTests
    <Fact>
    Public Sub Dec2HexKeepsTheLowDigitsOrPadsToTheWidth()
        Assert.Equal("2345", FWU_1768.ImportHEX.Dec2Hex(&H12345, 4))
        Assert.Equal("0021", FWU_1768.ImportHEX.Dec2Hex(&H21, 4))
    End Sub
End Class
