<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Control
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            appEvents = Nothing
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblFeatureCount = New System.Windows.Forms.Label
        Me.lblVolume = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblFeatureCount
        '
        Me.lblFeatureCount.AutoSize = True
        Me.lblFeatureCount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFeatureCount.Location = New System.Drawing.Point(4, 4)
        Me.lblFeatureCount.Name = "lblFeatureCount"
        Me.lblFeatureCount.Size = New System.Drawing.Size(51, 13)
        Me.lblFeatureCount.TabIndex = 0
        Me.lblFeatureCount.Text = "Features:"
        '
        'lblVolume
        '
        Me.lblVolume.AutoSize = True
        Me.lblVolume.Location = New System.Drawing.Point(3, 20)
        Me.lblVolume.Name = "lblVolume"
        Me.lblVolume.Size = New System.Drawing.Size(45, 13)
        Me.lblVolume.TabIndex = 1
        Me.lblVolume.Text = "Volume:"
        '
        'Control
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblVolume)
        Me.Controls.Add(Me.lblFeatureCount)
        Me.Name = "Control"
        Me.Size = New System.Drawing.Size(172, 43)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblFeatureCount As System.Windows.Forms.Label
    Friend WithEvents lblVolume As System.Windows.Forms.Label

End Class
