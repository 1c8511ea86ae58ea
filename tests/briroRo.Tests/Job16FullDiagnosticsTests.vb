Public Class Job16FullDiagnosticsTests
    <Fact>
    Public Sub DiagOnTheCommandLineChecksEveryRefAndWritesTheCsvOnTheDesktop()
        Using server As New ServerRun("Ref=""21"" Name=""Temperature""", "Ref=""21"" IsValueInvalid=""True"" Name=""Temperature"""),
              exe As New ExeRun(Job01StartTests.Connected(), "DIAG")
            exe.WaitForLog("Diagnostic Mode selected from command line")
            exe.WaitForLog("DIAG Device Diagnostics Program Started", pressReturn:=True)
            exe.WaitForLog("DIAG Starting ...", pressReturn:=True)
            exe.WaitForLog("DIAG Device Diagnostics Complete.")
            exe.WaitForLog("DIAG Number of HS3 Refs Found: 10. All Good.")
            Assert.Equal({"Dev Ref,Name,HS3 Relationship,HS4 Relationship,HS4 IsRefDev,Child Ref,Comments",
                          """21"",""First Floor | Hall | Temperature"","""",""3 Feature"","""","""",""Ref 21, IsValueInvalid is set for this Device. """},
                         File.ReadAllLines(Path.Combine(exe.Home, "XDG_DESKTOP_DIR", "briroRoDeviceDiagnostics.csv")))
        End Using
    End Sub
End Class
