''' <summary>
''' Shows the whole straightened scan; Form1 sizes the dialog and its picture box before showing it.
''' </summary>
Friend Class ShowOrgScan

End Class
