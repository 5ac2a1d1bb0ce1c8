<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class trayform
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.trayMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuShow = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.trayMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'trayMenu
        '
        Me.trayMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuShow, Me.ToolStripMenuExit})
        Me.trayMenu.Name = "trayMenu"
        '
        'ToolStripMenuShow
        '
        Me.ToolStripMenuShow.Name = "ToolStripMenuShow"
        Me.ToolStripMenuShow.Text = "Show"
        '
        'ToolStripMenuExit
        '
        Me.ToolStripMenuExit.Name = "ToolStripMenuExit"
        Me.ToolStripMenuExit.Text = "Exit"
        '
        'trayform
        '
        Me.ClientSize = New System.Drawing.Size(1, 1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "trayform"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.trayMenu.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents trayMenu As ContextMenuStrip
    Friend WithEvents ToolStripMenuShow As ToolStripMenuItem
    Friend WithEvents ToolStripMenuExit As ToolStripMenuItem
End Class
