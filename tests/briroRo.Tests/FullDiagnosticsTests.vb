''' <summary>
''' Starts the program with the DIAG argument and answers its prompts with Return. It then checks
''' that every ref is counted and that the CSV written to the desktop folder lists the problems
''' edited into the data at server start.
''' </summary>
Public Class FullDiagnosticsTests
    <Fact>
    Public Sub DiagOnTheCommandLineChecksEveryRefAndWritesTheCsvOnTheDesktop()
        ' Feature 22 is listed by device 20 and, unreadable as a feature, by device 40 too.
        Using server As New ServerRun("Ref=""21"" Name=""Temperature""", "Ref=""21"" IsValueInvalid=""True"" Name=""Temperature""",
                                      "<Feature Ref=""41""", "<Feature Ref=""22"" Broken=""True"" /><Feature Ref=""41"""),
              exe As New ExeRun(StartTests.Connected(), "DIAG")
            exe.WaitForLog("Diagnostic Mode selected from command line")
            ' With pressReturn, Return is pressed repeatedly while waiting, so a dialog the
            ' program opens does not stop the run from reaching the next log line.
            exe.WaitForLog("DIAG Device Diagnostics Program Started", pressReturn:=True)
            exe.WaitForLog("DIAG Starting ...", pressReturn:=True)
            exe.WaitForLog("DIAG Device Diagnostics Complete.")
            exe.WaitForLog("DIAG Number of HS3 Refs Found: 10. All Good.")
            ' Ref 22 is marked Broken in the data, so both devices that list it get this same
            ' message. Only device 20's row adds that 22 names 40 as its parent.
            Dim failed As String = "hs4.GetFeatureByRef FAILED for the Child 22, check HS4 log. Child ref 22 WAS found in hs4.GetAllRefs. Child ref 22 WAS found hs4.GetAllFeatureRefs. " &
                "Child ref 22 was NOT found in hs4.GetAllDeviceRefs. hs4.GetDeviceByRef WAS successfull for ref 22, and HS4 Relationship=Feature. "
            ' The whole file is compared, so these are the only rows: 20 and 40 for child 22, a
            ' row without a parent for 22 itself, and 21 for the invalid-value flag set above.
            Assert.Equal({"Dev Ref,Name,HS3 Relationship,HS4 Relationship,HS4 IsRefDev,Child Ref,Comments",
                          """20"",""First Floor | Hall | Thermostat"",""Parent_Root"",""Feature"","""",""22"",""" & failed & "Child points to wrong Device as Parent. Points to 40. """,
                          """40"",""Ground Floor | Garage | Sensor"",""Parent_Root"",""Device"","""",""22"",""" & failed & """",
                          """"","""","""","""","""",""22"",""hs4.GetFeatureByRef failed for Ref 22, check HS4 log. """,
                          """21"",""First Floor | Hall | Temperature"","""",""3 Feature"","""","""",""Ref 21, IsValueInvalid is set for this Device. """},
                         File.ReadAllLines(Path.Combine(exe.Home, "XDG_DESKTOP_DIR", "briroRoDeviceDiagnostics.csv")))
        End Using
    End Sub
End Class
