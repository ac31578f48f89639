<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.CurrentPosition = New System.Windows.Forms.Label()
        Me.FPosition = New System.Windows.Forms.TextBox()
        Me.FdlgOpenSheet = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.FCurrentSheet = New System.Windows.Forms.Label()
        Me.FCopyright = New System.Windows.Forms.Label()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenSheet = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.OpsplitArk = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KopierToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GemUdsnitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OriginalScanningToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OmToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VisHjælpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OmTOFARKToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'CurrentPosition
        '
        resources.ApplyResources(Me.CurrentPosition, "CurrentPosition")
        Me.CurrentPosition.Name = "CurrentPosition"
        '
        'FPosition
        '
        resources.ApplyResources(Me.FPosition, "FPosition")
        Me.FPosition.Name = "FPosition"
        '
        'FdlgOpenSheet
        '
        Me.FdlgOpenSheet.FileName = "*.tif"
        '
        'FCurrentSheet
        '
        resources.ApplyResources(Me.FCurrentSheet, "FCurrentSheet")
        Me.FCurrentSheet.Name = "FCurrentSheet"
        '
        'FCopyright
        '
        resources.ApplyResources(Me.FCopyright, "FCopyright")
        Me.FCopyright.Name = "FCopyright"
        '
        'MenuStrip1
        '
        resources.ApplyResources(Me.MenuStrip1, "MenuStrip1")
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.EditMenuItem, Me.ShowMenuItem, Me.OmToolStripMenuItem})
        Me.MenuStrip1.Name = "MenuStrip1"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenSheet, Me.ToolStripMenuItem2, Me.OpsplitArk, Me.ToolStripMenuItem3, Me.ExitToolStripMenuItem})
        resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        '
        'OpenSheet
        '
        resources.ApplyResources(Me.OpenSheet, "OpenSheet")
        Me.OpenSheet.Name = "OpenSheet"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        resources.ApplyResources(Me.ToolStripMenuItem2, "ToolStripMenuItem2")
        '
        'OpsplitArk
        '
        resources.ApplyResources(Me.OpsplitArk, "OpsplitArk")
        Me.OpsplitArk.Name = "OpsplitArk"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        resources.ApplyResources(Me.ToolStripMenuItem3, "ToolStripMenuItem3")
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        resources.ApplyResources(Me.ExitToolStripMenuItem, "ExitToolStripMenuItem")
        '
        'EditMenuItem
        '
        Me.EditMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KopierToolStripMenuItem, Me.GemUdsnitToolStripMenuItem})
        resources.ApplyResources(Me.EditMenuItem, "EditMenuItem")
        Me.EditMenuItem.Name = "EditMenuItem"
        '
        'KopierToolStripMenuItem
        '
        Me.KopierToolStripMenuItem.Name = "KopierToolStripMenuItem"
        resources.ApplyResources(Me.KopierToolStripMenuItem, "KopierToolStripMenuItem")
        '
        'GemUdsnitToolStripMenuItem
        '
        Me.GemUdsnitToolStripMenuItem.Name = "GemUdsnitToolStripMenuItem"
        resources.ApplyResources(Me.GemUdsnitToolStripMenuItem, "GemUdsnitToolStripMenuItem")
        '
        'ShowMenuItem
        '
        Me.ShowMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OriginalScanningToolStripMenuItem})
        resources.ApplyResources(Me.ShowMenuItem, "ShowMenuItem")
        Me.ShowMenuItem.Name = "ShowMenuItem"
        '
        'OriginalScanningToolStripMenuItem
        '
        Me.OriginalScanningToolStripMenuItem.Name = "OriginalScanningToolStripMenuItem"
        resources.ApplyResources(Me.OriginalScanningToolStripMenuItem, "OriginalScanningToolStripMenuItem")
        '
        'OmToolStripMenuItem
        '
        Me.OmToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VisHjælpToolStripMenuItem, Me.OmTOFARKToolStripMenuItem})
        resources.ApplyResources(Me.OmToolStripMenuItem, "OmToolStripMenuItem")
        Me.OmToolStripMenuItem.Name = "OmToolStripMenuItem"
        '
        'VisHjælpToolStripMenuItem
        '
        Me.VisHjælpToolStripMenuItem.Name = "VisHjælpToolStripMenuItem"
        resources.ApplyResources(Me.VisHjælpToolStripMenuItem, "VisHjælpToolStripMenuItem")
        '
        'OmTOFARKToolStripMenuItem
        '
        Me.OmTOFARKToolStripMenuItem.Name = "OmTOFARKToolStripMenuItem"
        resources.ApplyResources(Me.OmTOFARKToolStripMenuItem, "OmTOFARKToolStripMenuItem")
        '
        'Form1
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.FCopyright)
        Me.Controls.Add(Me.FCurrentSheet)
        Me.Controls.Add(Me.FPosition)
        Me.Controls.Add(Me.CurrentPosition)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Form1"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CurrentPosition As System.Windows.Forms.Label
    Friend WithEvents FPosition As System.Windows.Forms.TextBox
    Friend WithEvents FdlgOpenSheet As System.Windows.Forms.OpenFileDialog
    Private WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents FCurrentSheet As System.Windows.Forms.Label
    Friend WithEvents FCopyright As System.Windows.Forms.Label
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenSheet As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KopierToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OmToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents GemUdsnitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VisHjælpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OmTOFARKToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpsplitArk As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ShowMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OriginalScanningToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
