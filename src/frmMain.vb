' Part of a Windows Forms form class, declaring fields for a device object, a value-selection form
' and the designer's component container.
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports System.Threading
Imports Constants
Imports HomeSeerAPI
Imports System.Net.Sockets
Imports Microsoft.Win32
Imports HomeSeerAPI.clsJQuery

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Dim ChangeToDevice As Scheduler.Classes.DeviceClass
    Dim SelectValueform As frmSelectValue

    ''' <summary>
    ''' Container the Windows Forms designer uses to hold the form's non-visual components.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

End Class
