<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FAboutTOFARK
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
        Me.FAboutComments = New System.Windows.Forms.Label()
        Me.FVersion = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.FAboutText = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FAboutComments
        '
        Me.FAboutComments.AutoSize = True
        Me.FAboutComments.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FAboutComments.Location = New System.Drawing.Point(12, 214)
        Me.FAboutComments.Name = "FAboutComments"
        Me.FAboutComments.Size = New System.Drawing.Size(278, 17)
        Me.FAboutComments.TabIndex = 0
        Me.FAboutComments.Text = "TOFARK er udviklet i 2015 af Anna Berg"
        '
        'FVersion
        '
        Me.FVersion.AutoSize = True
        Me.FVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FVersion.Location = New System.Drawing.Point(12, 102)
        Me.FVersion.Name = "FVersion"
        Me.FVersion.Size = New System.Drawing.Size(118, 17)
        Me.FVersion.TabIndex = 1
        Me.FVersion.Text = "TOFARK version "
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Global.TOFARK.My.Resources.Resources.Image
        Me.PictureBox1.Location = New System.Drawing.Point(0, -1)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(501, 88)
        Me.PictureBox1.TabIndex = 2
        Me.PictureBox1.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 275)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(163, 15)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Copyright 2015 Anna Berg"
        '
        'FAboutText
        '
        Me.FAboutText.AutoSize = True
        Me.FAboutText.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FAboutText.Location = New System.Drawing.Point(12, 132)
        Me.FAboutText.Name = "FAboutText"
        Me.FAboutText.Size = New System.Drawing.Size(499, 17)
        Me.FAboutText.TabIndex = 4
        Me.FAboutText.Text = "Programmet er udviklet således at man kan navigere i de tofarvede helark fra "
        '
        'FAboutTOFARK
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(500, 301)
        Me.Controls.Add(Me.FAboutText)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.FVersion)
        Me.Controls.Add(Me.FAboutComments)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "FAboutTOFARK"
        Me.Text = "Om TOFARK"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents FAboutComments As System.Windows.Forms.Label
    Friend WithEvents FVersion As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents FAboutText As System.Windows.Forms.Label
End Class
