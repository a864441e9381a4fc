' The libraries make their public calls in examples/Libraries (run under Mono and Xvfb).
Public Class LibraryTests
    <Fact>
    Public Sub ExampleMakesEachLibrarysPublicCall()
        ' The path climbs four directory levels from the test output folder to the example's net48
        ' Debug build, so the example has to be built before this test runs.
        Dim exe = IO.Path.GetFullPath(IO.Path.Combine(AppContext.BaseDirectory, "../../../../examples/Libraries/bin/Debug/net48/Libraries.exe"))
        Dim p = Process.Start(New ProcessStartInfo("xvfb-run", "-a mono """ & exe & """") With {.RedirectStandardOutput = True, .UseShellExecute = False})
        ' All of standard output is read before WaitForExit, so a full output pipe cannot block
        ' the child. The text is then searched for each library's line and becomes the message if
        ' a FAILED line appears.
        Dim output = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        Assert.False(output.Contains("FAILED"), output)
        Assert.Matches("AvigilonActiveXv300: logged in to .* 2 cameras: 1 Front door, 2 Car park; live: Car park \(1 panel\)", output)
        Assert.Contains("DevExpress.XtraScheduler: UTC+01:00 zone offset 01:00:00", output)
        Assert.Contains("ImageViewerLib: sink forwarded onClick", output)
        Assert.Contains("LIVEACTIVEXLib: sink forwarded OnEvent(3, 7)", output)
        Assert.Contains("Interop.MediaAuthenticatorLib: sink forwarded CheckFingerPrintEvent(50)", output)
    End Sub
End Class
