Imports TOFARK.My

Public Class StartTests
    Implements IDisposable

    Private ReadOnly Main As Form1 = MyProject.Forms.Form1
    Private ReadOnly Answerer As Timer = Answering()

    Public Sub New()
        Main.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Answerer.Dispose()
        MyProject.Forms.Form1 = Nothing
    End Sub

    <Fact>
    Public Sub MainWindowShowsItsMenusWithSheetCommandsDisabled()
        Assert.Equal("TOFARK", Main.Text)
        Assert.Equal({"Åbn", "Edit", "Vis", "Om"}, Main.MenuStrip1.Items.Cast(Of ToolStripItem).Select(Function(I) I.Text))
        Assert.Equal("Åbn helark", Main.OpenSheet.Text)
        Assert.Equal("Vis hjælp", Main.VisHjælpToolStripMenuItem.Text)
        Assert.False(Main.EditMenuItem.Enabled)
        Assert.False(Main.ShowMenuItem.Enabled)
        Assert.False(Main.OpsplitArk.Enabled)
        Assert.True(Main.OpenSheet.Enabled)
    End Sub

    <Fact>
    Public Sub HelpAndAboutOpenFromTheirMenuItemsWithTheirTexts()
        Main.VisHjælpToolStripMenuItem.PerformClick()
        Main.OmTOFARKToolStripMenuItem.PerformClick()

        Dim Help As FHelpTOFARK = Seen(0)
        Assert.StartsWith("Formålet med TOFARK", Help.FHelpText1.Text)
        Assert.Contains("Opsplit ark", Help.FHelpText2.Text)
        Assert.Equal(New Size(200, 223), Help.PictureBox1.Image.Size)
        Dim About As FAboutTOFARK = Seen(1)
        Assert.Equal("TOFARK version: " & GetType(Form1).Assembly.GetName.Version.ToString, About.FVersion.Text)
        Assert.StartsWith("Med programmet kan man navigere", About.FAboutText.Text)
        Assert.Equal(New Size(501, 88), About.PictureBox1.Image.Size)
    End Sub

End Class
