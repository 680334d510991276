Public Class MapFileTests

    <Fact>
    Public Sub ZipArchiveRoundTripsAFile()
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "zvzip" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(dir)
        IO.File.WriteAllText(IO.Path.Combine(dir, "map.xml"), "<Map>hello</Map>")
        Dim zip As String = dir & ".vnm"
        Assert.True(SharpZipLibGPLShim.SharpZipLib.CreateZIPArchiveFile(zip, dir, "map.xml", "pw", False, True))
        Dim data() As Byte = Nothing
        Assert.True(SharpZipLibGPLShim.SharpZipLib.ReadZIPArchiveFile(zip, "map.xml", "pw", data))
        Assert.Equal("<Map>hello</Map>", Text.Encoding.UTF8.GetString(data))
    End Sub

End Class
