<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FHelpTOFARK
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.FHelpText1 = New System.Windows.Forms.Label()
        Me.FHelpText2 = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Global.TOFARK.My.Resources.Resources.HelarkIcon
        Me.PictureBox1.Location = New System.Drawing.Point(12, 23)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(200, 223)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(218, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(93, 24)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "TOFARK"
        '
        'FHelpText1
        '
        Me.FHelpText1.AutoSize = True
        Me.FHelpText1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FHelpText1.Location = New System.Drawing.Point(219, 52)
        Me.FHelpText1.Name = "FHelpText1"
        Me.FHelpText1.Size = New System.Drawing.Size(51, 17)
        Me.FHelpText1.TabIndex = 3
        Me.FHelpText1.Text = "Label2"
        '
        'FHelpText2
        '
        Me.FHelpText2.AutoSize = True
        Me.FHelpText2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FHelpText2.Location = New System.Drawing.Point(12, 317)
        Me.FHelpText2.Name = "FHelpText2"
        Me.FHelpText2.Size = New System.Drawing.Size(80, 17)
        Me.FHelpText2.TabIndex = 4
        Me.FHelpText2.Text = "FHelpText2"
        '
        'FHelpTOFARK
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(877, 527)
        Me.Controls.Add(Me.FHelpText2)
        Me.Controls.Add(Me.FHelpText1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Name = "FHelpTOFARK"
        Me.Text = "TOFARK vejledning"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents FHelpText1 As System.Windows.Forms.Label
    Friend WithEvents FHelpText2 As System.Windows.Forms.Label
End Class
