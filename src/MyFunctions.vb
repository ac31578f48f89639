''' <summary>
''' The list of known sheets, read from TOFARK.cfg beside the program, and the picture functions
''' that Form1 uses to straighten a sheet and cut a stamp out of it.
''' </summary>
Module MyFunctions

    ''' <summary>
    ''' One line of TOFARK.cfg: FileName;Xposition;Yposition;Vinkel;FirstPos;LastPos
    ''' </summary>
    Structure SheetinfoEntry
        Dim FileName As String
        Dim Xposition As Int32
        Dim Yposition As Int32
        Dim Vinkel As String
        Dim FirstPos As Int32
        Dim LastPos As Int32
    End Structure

    Public Sheetinfo As New List(Of SheetinfoEntry)
    Public SheetIX As Int32

    Sub LoadConfigFile()
        Dim Entry As SheetinfoEntry
        Dim Fields() As String

        Sheetinfo.Clear()
        For Each Line As String In IO.File.ReadAllLines(IO.Path.Combine(IO.Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly.Location), "TOFARK.cfg"))
            If Trim(Line) <> "" Then
                Fields = Split(Line, ";")
                Entry.FileName = Trim(Fields(0))
                Entry.Xposition = CInt(Fields(1))
                Entry.Yposition = CInt(Fields(2))
                Entry.Vinkel = Trim(Fields(3))
                Entry.FirstPos = CInt(Fields(4))
                Entry.LastPos = CInt(Fields(5))
                Sheetinfo.Add(Entry)
            End If
        Next

    End Sub
    ''' <summary>
    ''' The index in Sheetinfo of the sheet named ParName, or -1 when it is not in the list.
    ''' </summary>
    Function FindSheetIX(ParName As String) As Int32
        For i = 0 To Sheetinfo.Count - 1
            If UCase(Sheetinfo(i).FileName) = UCase(ParName) Then
                Return i
            End If
        Next
        Return -1

    End Function
    ''' <summary>
    ''' Rotates the sheet by ParAngle degrees about its centre. The result keeps the size of the
    ''' scan in pixels, so positions measured in the straightened scan stay valid.
    ''' </summary>
    Function RotateBitmap(ParBitmap As Image, ParAngle As Single) As Bitmap
        Dim NewBitmap As New Bitmap(ParBitmap.Width, ParBitmap.Height)

        Using g As Graphics = Graphics.FromImage(NewBitmap)
            g.Clear(Color.White)
            g.TranslateTransform(ParBitmap.Width / 2, ParBitmap.Height / 2)
            g.RotateTransform(ParAngle)
            g.TranslateTransform(-ParBitmap.Width / 2, -ParBitmap.Height / 2)
            ' Width and height are given so the scan's resolution does not scale the drawing.
            g.DrawImage(ParBitmap, 0, 0, ParBitmap.Width, ParBitmap.Height)
        End Using
        Return NewBitmap

    End Function
    ''' <summary>
    ''' A new ParWidth x ParHeight bitmap copied from (ParX, ParY) of ParBitmap. Whatever lies
    ''' outside ParBitmap stays white.
    ''' </summary>
    Function PartOfImage(ParBitmap As Image, ParX As Int32, ParY As Int32, ParWidth As Int32, ParHeight As Int32) As Bitmap
        Dim NewBitmap As New Bitmap(Math.Max(ParWidth, 1), Math.Max(ParHeight, 1))
        Dim SourceRect As Rectangle

        SourceRect = Rectangle.Intersect(New Rectangle(ParX, ParY, ParWidth, ParHeight), New Rectangle(0, 0, ParBitmap.Width, ParBitmap.Height))
        Using g As Graphics = Graphics.FromImage(NewBitmap)
            g.Clear(Color.White)
            If SourceRect.Width > 0 And SourceRect.Height > 0 Then
                g.DrawImage(ParBitmap, New Rectangle(SourceRect.X - ParX, SourceRect.Y - ParY, SourceRect.Width, SourceRect.Height), SourceRect, GraphicsUnit.Pixel)
            End If
        End Using
        Return NewBitmap

    End Function

End Module
