<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class mFrmRptPrint
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Viewer1 = New DataDynamics.ActiveReports.Viewer.Viewer
        Me.btnClose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Viewer1
        '
        Me.Viewer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Viewer1.Name = "Viewer1"
        Me.Viewer1.TabIndex = 1
        '
        'btnClose
        '
        Me.btnClose.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(1000, 30)
        Me.btnClose.TabIndex = 0
        Me.btnClose.Text = "F1 閉じる"
        '
        'mFrmRptPrint
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 700)
        Me.Controls.Add(Me.Viewer1)
        Me.Controls.Add(Me.btnClose)
        Me.KeyPreview = True
        Me.Name = "mFrmRptPrint"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "mFrmRptPrint"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Viewer1 As DataDynamics.ActiveReports.Viewer.Viewer
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
