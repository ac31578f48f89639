<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ShowOrgScan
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
        Me.ShowOrgScanImage = New System.Windows.Forms.PictureBox()
        CType(Me.ShowOrgScanImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ShowOrgScanImage
        '
        Me.ShowOrgScanImage.Location = New System.Drawing.Point(10, 10)
        Me.ShowOrgScanImage.Name = "ShowOrgScanImage"
        Me.ShowOrgScanImage.Size = New System.Drawing.Size(564, 540)
        Me.ShowOrgScanImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.ShowOrgScanImage.TabIndex = 0
        Me.ShowOrgScanImage.TabStop = False
        '
        'ShowOrgScan
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(584, 561)
        Me.Controls.Add(Me.ShowOrgScanImage)
        Me.Name = "ShowOrgScan"
        Me.Text = "Original scanning"
        CType(Me.ShowOrgScanImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ShowOrgScanImage As System.Windows.Forms.PictureBox
End Class
