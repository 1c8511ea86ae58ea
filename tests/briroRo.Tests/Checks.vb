Imports briroRo

''' <summary>What the tests read and do in the program, run on its UI thread (see ProgramRun).</summary>
Public Module Checks
    Private ReadOnly Property Main As frmMain
        Get
            Return Globals.MainFormInstance
        End Get
    End Property

    Public Function StartupShown() As Boolean
        Return Main.Visible AndAlso Not Main.tmrStartup.Enabled
    End Function

    Public Function SelectedTab() As String
        Return Main.tabctrlDeviceInfo.SelectedTab.Name
    End Function

    Public Function ConnectErrorShown() As Boolean
        Return Main.txtConnectError.Visible
    End Function

    Public Sub CloseProgram()
        Globals.ProgramStartingUp = False
        Main.Dispose()
    End Sub
End Module
