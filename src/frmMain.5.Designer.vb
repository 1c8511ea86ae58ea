Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents chkValueChangesOnly As CheckBox
    Friend WithEvents btnFreezeLog As Button
    Friend WithEvents Label15 As Label
    Friend WithEvents txtPerSec As TextBox
    Friend WithEvents Label16 As Label
    Friend WithEvents txtTotal As TextBox
    Friend WithEvents lblJsonDisabled As Label
    Friend WithEvents btnBlockedRefs As Button
    Friend WithEvents cmsDeviceChanges As ContextMenuStrip
    Friend WithEvents tsmBlockThisDevice As ToolStripMenuItem
    Friend WithEvents tsmClearGrid As ToolStripMenuItem
    Friend WithEvents lblNumberOfBlockedRefs As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents txtQueueLength As TextBox
    Friend WithEvents DataGridViewTextBoxColumn6 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As DataGridViewTextBoxColumn
    Friend WithEvents colEventRef As DataGridViewTextBoxColumn
    Friend WithEvents colGroupId As DataGridViewTextBoxColumn
    Friend WithEvents colEnabled As DataGridViewCheckBoxColumn
    Friend WithEvents colTriggerEvent As DataGridViewButtonColumn
    Friend WithEvents colEventsEdit As DataGridViewButtonColumn
    Friend WithEvents btnClearDevChangesGrid As Button
    Friend WithEvents lblStatusControlDisplayedString As Label
    Friend WithEvents picSelectionWindow As PictureBox
    Friend WithEvents lblMoveTabsLeft As Label
    Friend WithEvents lblMoveTabRight As Label
    Friend WithEvents tipForControls As ToolTip
    Friend WithEvents picLockWindows As PictureBox
End Class
