''' <summary>
''' Starts the program as its own process with ref 12 as its only argument, and waits until the
''' debug file shows startup finishing and then that device's details being displayed.
''' </summary>
Public Class CommandLineTests
    <Fact>
    Public Sub ARefOnTheCommandLineOpensWithThatDeviceShown()
        Using server As New ServerRun, run As New ExeRun(StartTests.Connected(), "12")
            run.WaitForLog("briroRo Startup Complete")
            run.WaitForLog("DisplayDeviceInfo for: Ground Floor Living Room Dimmer")
            run.WaitForLog("DisplayDeviceInfo Complete")
        End Using
    End Sub
End Class
