' Lets the user open a scanned full sheet, pick a stamp position by number, and see that cell cut
' out with a margin and zoomed into PictureBox1. Positions run 1 to 100 in rows of ten, and the
' loaded sheet covers the rectangular block between GLBPosFirst and GLBPosLast. Keys and the
' position field move GLBPosition, and each move goes through ShowTheStamp, which crops
' OriginalBitmap into ManipulatedBitmap and keeps an unmarked clone in SaveOldImage. A mouse drag
' draws a red frame over the crop, and the frame can then be copied or saved by cutting the same
' rectangle from SaveOldImage. OpenSheet_Click must set the sheet index, bounds and bitmap before
' any of this runs, and Form1_Load must set GLBScaleFaktor before mouse coordinates can be mapped.
Imports System.IO
Imports System.Drawing.Imaging
Imports System.Reflection


Public Class Form1

    ''' <summary>
    ''' Full sheet as loaded and rotated; every stamp crop and the original-scan view are taken from
    ''' it.
    ''' </summary>
    Dim OriginalBitmap As Bitmap
    ''' <summary>
    ''' Crop currently shown in PictureBox1; the red selection frame is drawn straight onto it, and
    ''' it is also reused to hold cut-outs and split files.
    ''' </summary>
    Dim ManipulatedBitmap As Bitmap
    ''' <summary>
    ''' Clone of the crop taken before any frame is drawn, so cut-outs copied or saved from it carry
    ''' no red lines.
    ''' </summary>
    Dim SaveOldImage As Bitmap

    ''' <summary>
    ''' Current position; position p lies in row (p - 1) \ 10 and column (p - 1) Mod 10, both
    ''' counted from zero.
    ''' </summary>
    Dim GLBPosition As Int32
    ''' <summary>
    ''' Sheetinfo index of the loaded sheet, copied into SheetIX before each Sheetinfo lookup.
    ''' </summary>
    Dim GLBMasterIX As Int32
    ''' <summary>
    ''' Cell size and margin are in sheet pixels; a crop is the cell plus the margin on every side,
    ''' 530 by 606 with the defaults.
    ''' </summary>
    Dim GLBStampHeight As Int32
    Dim GLBStampWidth As Int32
    Dim GLBMargin As Int32
    Dim GLBSheetLoaded As Boolean
    ''' <summary>
    ''' True right after a stamp is shown, so the next digit typed starts a new number instead of
    ''' being appended.
    ''' </summary>
    Dim GLBLastKeySHowStamps As Boolean
    Dim GLBSwMouseDown As Boolean
    ''' <summary>
    ''' Both drag points are stored in crop pixels, already divided by GLBScaleFaktor.
    ''' </summary>
    Dim GLBStartPoint As Point
    Dim GLBEndPoint As Point
    Dim GLBScaleFaktor As Single
    ''' <summary>
    ''' First and last position of the block; the block covers the columns from the first's column
    ''' to the last's and the rows from the first's row to the last's.
    ''' </summary>
    Dim GLBPosFirst As Int32
    Dim GLBPosLast As Int32


    Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        MyFunctions.LoadConfigFile()

        GLBSheetLoaded = False
        ' Defaults before a sheet is opened; opening a sheet resets the position to that sheet's
        ' first position.
        GLBPosition = 1
        GLBStampWidth = 480
        GLBStampHeight = 556
        GLBMargin = 25
        FPosition.Text = GLBPosition

        GLBSwMouseDown = False

    End Sub
    Private Sub InitializeBitmap()
        Try
            ' Create a new System.Drawing.Bitmap with the image.
            OriginalBitmap = Image.FromFile("E:\25o4-3-5.tif")
            ' Set PictureBox's SizeMode to Zoom so the image fits and keeps proportion.
            PictureBox1.SizeMode = PictureBoxSizeMode.Zoom

            ManipulatedBitmap = OriginalBitmap
            PictureBox1.Image = OriginalBitmap
        Catch ex As FileNotFoundException
            MessageBox.Show("There was an error. Check the path to the bitmap.")
        End Try
    End Sub
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim newwidth As Single

        ' The form is placed at the top left and given the full working-area height; its final
        ' width is set further down from the picture box.
        Me.Top = 0
        Me.Left = 0
        Me.Height = Screen.PrimaryScreen.WorkingArea.Height
        newwidth = Int(Screen.PrimaryScreen.WorkingArea.Height / 1.155925156)
        If newwidth < Screen.PrimaryScreen.WorkingArea.Width Then
            Me.Width = CInt(newwidth)
        Else
            Me.Width = Screen.PrimaryScreen.WorkingArea.Width
        End If

        PictureBox1.Top = 36
        PictureBox1.Left = 17
        ' 94 pixels of the form height stay free for the controls above and below the picture box.
        PictureBox1.Height = Me.Height - 94

        ' Der skal her ikke bruges Int funktion, da det skal samme faktor som udregningen længere nede (Mousemove event håndteringen)
        PictureBox1.Width = (Int(PictureBox1.Height / (GLBStampHeight + (2 * GLBMargin)) * (GLBStampWidth + (2 * GLBMargin))))
        ' Average of the vertical and horizontal zoom ratios, used to turn mouse coordinates into
        ' crop pixels; the box width is truncated, so the two differ slightly. With a box height
        ' of 946: width Int(946 / 606 * 530) = 827, ratios 1.56106 and 1.56038, factor about
        ' 1.5607.
        GLBScaleFaktor = ((PictureBox1.Height / (GLBStampHeight + (2 * GLBMargin))) + (PictureBox1.Width / (GLBStampWidth + (2 * GLBMargin)))) / 2

        ' The form width follows the picture box plus borders, replacing the earlier width; with a
        ' box of 827 the form becomes 881 and the position field sits at x 809.
        Me.Width = (PictureBox1.Width + 54)

        FPosition.Location = New Point(Me.Width - 72, 5)
        CurrentPosition.Location = New Point(Me.Width - 130, 7)
        FCopyright.Left = PictureBox1.Left
        FCopyright.Top = Me.Height - 57
        FCurrentSheet.Text = ""

    End Sub
    Private Sub Form1_keydown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        Dim i As String
        Select Case e.KeyCode
            ' Numpad key codes are 48 above the digit characters, so NumPad5 minus 48 gives "5".
            Case Keys.NumPad1, Keys.NumPad2, Keys.NumPad3, Keys.NumPad4, Keys.NumPad5, Keys.NumPad6, Keys.NumPad7, Keys.NumPad8, Keys.NumPad9, Keys.NumPad0
                e.Handled = True
                ' The first digit after a stamp is shown replaces the field; later digits are
                ' appended.
                If GLBLastKeySHowStamps = True Then
                    GLBLastKeySHowStamps = False
                    FPosition.Text = ChrW(e.KeyCode - 48)
                Else
                    i = FPosition.Text & ChrW(e.KeyCode - 48)
                    ' A digit that would push the number above 100 is dropped: "10" followed by 5
                    ' is ignored, followed by 0 gives 100.
                    If Val(i) > 100 Then
                    Else
                        FPosition.Text = FPosition.Text & ChrW(e.KeyCode - 48)
                    End If
                End If
                ' Pink marks a typed but unconfirmed position; ShowTheStamp turns the field white
                ' again.
                FPosition.BackColor = System.Drawing.Color.LightPink
            ' Top-row digit key codes equal their character codes, so no offset is needed.
            Case Keys.D0 To Keys.D9
                e.Handled = True
                If GLBLastKeySHowStamps = True Then
                    GLBLastKeySHowStamps = False
                    FPosition.Text = ChrW(e.KeyCode)
                Else
                    i = FPosition.Text & ChrW(e.KeyCode)
                    If Val(i) > 100 Then
                    Else
                        FPosition.Text = FPosition.Text & ChrW(e.KeyCode)
                    End If
                End If
                FPosition.BackColor = System.Drawing.Color.LightPink
            ' Enter accepts the field only when a sheet is loaded and the value is a whole number
            ' within the block bounds whose column and row also lie in the block; with a block 23
            ' to 58, 30 passes the range test but fails CheckposOnSheet because column 10 is past
            ' column 8.
            Case Keys.Enter
                e.Handled = True
                If GLBSheetLoaded Then
                    If IsNumeric(FPosition.Text) AndAlso Val(FPosition.Text) = Int(Val(FPosition.Text)) Then
                        If Val(FPosition.Text) >= GLBPosFirst And Val(FPosition.Text) <= GLBPosLast Then
                            If CheckposOnSheet(Val(FPosition.Text)) Then
                                GLBPosition = CInt(Val(FPosition.Text))
                                ShowTheStamp()
                            Else
                                MsgBox("Position skal være inden for blokken mellem position " & GLBPosFirst & " og " & GLBPosLast)
                                Return
                            End If
                        Else
                            MsgBox("Position skal være mellem " & GLBPosFirst & " og " & GLBPosLast)
                            Return
                        End If
                    Else
                        MsgBox("Position skal være mellem " & GLBPosFirst & " og " & GLBPosLast)
                        Return
                    End If
                End If
            Case Keys.Right
                e.Handled = True
                ' Right steps one position and AdjustPosition wraps at the block edge: with a
                ' block 23 to 58, from 28 the step gives 29, whose column 9 is outside the block,
                ' so it becomes 33.
                If GLBPosition < GLBPosLast Then
                    GLBPosition = GLBPosition + 1
                    GLBPosition = AdjustPosition("RIGHT", GLBPosition)
                    FPosition.Text = GLBPosition
                    ShowTheStamp()
                End If
            Case Keys.Left
                e.Handled = True
                ' Left mirrors Right: from 33 the step gives 32, column 2 lies left of column 3,
                ' so it becomes 28 at the end of the row above.
                If GLBPosition > GLBPosFirst Then
                    GLBPosition = GLBPosition - 1
                    GLBPosition = AdjustPosition("LEFT", GLBPosition)
                    FPosition.Text = GLBPosition
                    ShowTheStamp()
                End If
            Case Keys.Up
                e.Handled = True
                ' Up moves a whole row in the same column, only when the result stays at or above
                ' GLBPosFirst; from 35 in block 23 to 58 it goes to 25.
                If GLBPosition > (GLBPosFirst + 9) Then
                    GLBPosition = GLBPosition - 10
                    FPosition.Text = GLBPosition
                    ShowTheStamp()
                End If
            Case Keys.Down
                e.Handled = True
                ' Down is the same for the bottom edge: the result must stay at or below
                ' GLBPosLast.
                If GLBPosition < (GLBPosLast - 9) Then
                    GLBPosition = GLBPosition + 10
                    FPosition.Text = GLBPosition
                    ShowTheStamp()
                End If
            Case Keys.Home
                e.Handled = True
                ' Home and End jump to the block's first and last position with no bounds test,
                ' since both are in the block.
                GLBPosition = GLBPosFirst
                FPosition.Text = GLBPosition
                ShowTheStamp()
            Case Keys.End
                e.Handled = True
                GLBPosition = GLBPosLast
                FPosition.Text = GLBPosition
                ShowTheStamp()
            Case Keys.C And (e.Modifiers = Keys.Control)   'Ctrl + C
                If EditMenuItem.Enabled Then
                    CopyImagePart()
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Moves a position that has stepped outside the block's columns back inside, using the
    ''' direction to choose the edge. Columns and rows here run from 1, so 30 is column 10 of row 3.
    ''' A column left of the block goes to the first column when moving right, or to the last column
    ''' of the row above when moving left. A column right of the block goes to the last column when
    ''' moving left, or to the first column of the next row when moving right. The result is then
    ''' clamped to the block bounds.
    ''' </summary>
    Private Function AdjustPosition(ParDirection As String, Parposition As Int32) As Int32
        Dim columnpos As Int32
        Dim rowpos As Int32
        Dim FirstColumnpos As Int32
        Dim LastColumnpos As Int32

        ' Mod 10 gives 0 for positions ending in 0, which belong to column 10, so columns run 1 to
        ' 10.
        columnpos = (Parposition Mod 10)
        If columnpos = 0 Then
            columnpos = 10
        End If
        ' Int of (p - 1) / 10 plus one gives the row: 30 gives 2.9, truncated to 2, so row 3.
        rowpos = Int(((Parposition - 1) / 10)) + 1
        FirstColumnpos = (GLBPosFirst Mod 10)
        If FirstColumnpos = 0 Then
            FirstColumnpos = 10
        End If
        LastColumnpos = (GLBPosLast Mod 10)
        If LastColumnpos = 0 Then
            LastColumnpos = 10
        End If
        If columnpos < FirstColumnpos Then
            ' Moving right from column 10 lands in column 1 of the next row: with first column 3,
            ' 30 gives 31 and becomes 33.
            If ParDirection = "RIGHT" Then
                columnpos = FirstColumnpos
            Else
                columnpos = LastColumnpos
                rowpos = rowpos - 1
            End If
        End If
        ' Left from column 1 lands on column 10 of the previous row, which a block ending before
        ' column 10 takes as that row's last column.
        If columnpos > LastColumnpos Then
            If ParDirection = "LEFT" Then
                columnpos = LastColumnpos
            Else
                columnpos = FirstColumnpos
                rowpos = rowpos + 1
            End If
        End If

        ' Rebuilds the position from the row and column: row 4, column 3 gives 33.
        Parposition = ((rowpos - 1) * 10) + columnpos

        ' The clamp keeps a wrap from leaving the block, for example a left wrap from the first
        ' row.
        If Parposition < GLBPosFirst Then Parposition = GLBPosFirst
        If Parposition > GLBPosLast Then Parposition = GLBPosLast

        Return Parposition

    End Function
    ''' <summary>
    ''' Returns True only when the position's column and row both lie inside the block's ranges.
    ''' With a block 23 to 58, 30 fails on column 10, 61 fails on column 1, and 63 has a valid
    ''' column but fails on row 7.
    ''' </summary>
    Private Function CheckposOnSheet(ParPos As Int32) As Boolean
        Dim columnpos As Int32
        Dim rowpos As Int32
        Dim FirstColumnpos As Int32
        Dim LastColumnpos As Int32

        columnpos = (ParPos Mod 10)
        If columnpos = 0 Then
            columnpos = 10
        End If
        FirstColumnpos = (GLBPosFirst Mod 10)
        If FirstColumnpos = 0 Then
            FirstColumnpos = 10
        End If
        LastColumnpos = (GLBPosLast Mod 10)
        If LastColumnpos = 0 Then
            LastColumnpos = 10
        End If
        If columnpos < FirstColumnpos Or columnpos > LastColumnpos Then
            Return False
        End If
        rowpos = Int(((ParPos - 1) / 10)) + 1
        Dim firstrowpos As Int32
        firstrowpos = Int(((GLBPosFirst - 1) / 10)) + 1
        Dim lastrowpos As Int32
        lastrowpos = Int(((GLBPosLast - 1) / 10)) + 1
        If rowpos < firstrowpos Or rowpos > lastrowpos Then
            Return False
        Else
            Return True
        End If

    End Function
    ''' <summary>
    ''' Every character reaching this handler is marked handled; digit entry is done in
    ''' Form1_keydown instead.
    ''' </summary>
    Private Sub Form1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        e.Handled = True
    End Sub
    Private Sub FPosition_GotFocus(sender As Object, e As EventArgs) Handles FPosition.GotFocus

        ' The whole text is selected when the field gets focus.
        FPosition.SelectAll()

    End Sub
    ''' <summary>
    ''' Crops the cell of GLBPosition from the sheet and shows it. The offset from the block's first
    ''' row and column is multiplied by the cell size, added to the sheet's origin from Sheetinfo,
    ''' and moved back by the margin. With first 23 and position 35: row 3 - 2 = 1 and column 4 - 2
    ''' = 2, so the crop starts at origin X + 935 and origin Y + 531. MouseMove also calls it on
    ''' each move to wipe the previous frame.
    ''' </summary>
    Private Sub ShowTheStamp()
        If Not GLBSheetLoaded Then
            Exit Sub
        End If
        Try
            SheetIX = GLBMasterIX

            Dim rowpos As Int32
            Dim FirstRowpos As Int32
            Dim columnpos As Int32
            Dim FirstColumnpos As Int32
            Dim YPosition As Int32
            Dim XPosition As Int32

            ' Int of the Double quotient floors positive values, so position 35 gives row 3.
            rowpos = Int(((GLBPosition - 1) / 10))
            FirstRowpos = Int((((GLBPosFirst) - 1) / 10))
            rowpos = rowpos - FirstRowpos

            columnpos = ((GLBPosition - 1) Mod 10)
            FirstColumnpos = ((GLBPosFirst - 1) Mod 10)

            columnpos = columnpos - FirstColumnpos
            XPosition = Sheetinfo(SheetIX).Xposition + (columnpos * GLBStampWidth) - GLBMargin

            YPosition = Sheetinfo(SheetIX).Yposition + ((rowpos) * GLBStampHeight) - GLBMargin

            PictureBox1.SizeMode = PictureBoxSizeMode.Zoom
            ' The stamp shown before and its unmarked copy are let go before new ones are made.
            If ManipulatedBitmap IsNot Nothing Then ManipulatedBitmap.Dispose()
            If SaveOldImage IsNot Nothing Then SaveOldImage.Dispose()
            ManipulatedBitmap = MyFunctions.PartOfImage(OriginalBitmap, XPosition, YPosition, GLBStampWidth + (2 * GLBMargin), GLBStampHeight + (2 * GLBMargin))
            ' The clone is taken before MouseMove draws on ManipulatedBitmap, so the copy stays
            ' unmarked.
            SaveOldImage = ManipulatedBitmap.Clone

            PictureBox1.Image = ManipulatedBitmap
            ' Focus and a white field confirm the shown position; the flag makes the next digit
            ' start a new number.
            FPosition.Focus()
            FPosition.BackColor = System.Drawing.Color.White
            GLBLastKeySHowStamps = True
            ' A fresh crop has no selection, so Edit stays disabled until a drag is finished.
            EditMenuItem.Enabled = False

        Catch ex As Exception
            ' Any failure while cropping is reported with its message and stack trace, and the
            ' previous picture stays in place.
            MessageBox.Show(ex.Message)
            MessageBox.Show("Stack Trace: " + vbNewLine + ex.StackTrace)
        End Try

    End Sub
    Private Sub PictureBox1_MouseDown(sender As Object, e As MouseEventArgs) Handles PictureBox1.MouseDown
        If (GLBSheetLoaded And GLBSwMouseDown) Then
            Exit Sub
        End If

        GLBSwMouseDown = True
        ' The click point is divided by the zoom factor to get crop pixels: (312, 156) with factor
        ' 1.5607 becomes (199, 99).
        GLBStartPoint = e.Location
        GLBStartPoint.X = CInt(Int((GLBStartPoint.X / GLBScaleFaktor)))
        GLBStartPoint.Y = CInt(Int((GLBStartPoint.Y / GLBScaleFaktor)))
        ' End equals start at first, so a click without a move counts as an empty selection.
        GLBEndPoint = GLBStartPoint

    End Sub
    ''' <summary>
    ''' While dragging, the clean crop is rebuilt and a 1-pixel red frame is drawn between the start
    ''' point and the current point in crop pixels. The four branches pick the top-left corner and
    ''' positive sizes for each drag direction. Refresh is needed because the image object is
    ''' changed in place.
    ''' </summary>
    Private Sub PictureBox1_MouseMove(sender As Object, e As MouseEventArgs) Handles PictureBox1.MouseMove


        ' A new pen is made on every move and disposed at the end of the handler, in both the
        ' dragging and idle paths.
        Dim newPen As Pen = New Pen(Color.Red, 1)

        If (GLBSheetLoaded And GLBSwMouseDown) Then
            GLBEndPoint.X = CInt(Int((e.X / GLBScaleFaktor)))
            GLBEndPoint.Y = CInt(Int((e.Y / GLBScaleFaktor)))

            ShowTheStamp()
            Using g As Graphics = Graphics.FromImage(PictureBox1.Image)
                ' Start and end at the same point draws nothing and keeps Edit disabled.
                If GLBStartPoint.X = GLBEndPoint.X And GLBStartPoint.Y = GLBEndPoint.Y Then
                    EditMenuItem.Enabled = False
                ElseIf GLBStartPoint.X < GLBEndPoint.X Then
                    If GLBStartPoint.Y < GLBEndPoint.Y Then
                        g.DrawRectangle(newPen, GLBStartPoint.X, GLBStartPoint.Y, GLBEndPoint.X - GLBStartPoint.X, GLBEndPoint.Y - GLBStartPoint.Y)
                    Else
                        g.DrawRectangle(newPen, GLBStartPoint.X, GLBEndPoint.Y, GLBEndPoint.X - GLBStartPoint.X, GLBStartPoint.Y - GLBEndPoint.Y)
                    End If
                Else
                    If GLBStartPoint.Y < GLBEndPoint.Y Then
                        g.DrawRectangle(newPen, GLBEndPoint.X, GLBStartPoint.Y, GLBStartPoint.X - GLBEndPoint.X, GLBEndPoint.Y - GLBStartPoint.Y)
                    Else
                        g.DrawRectangle(newPen, GLBEndPoint.X, GLBEndPoint.Y, GLBStartPoint.X - GLBEndPoint.X, GLBStartPoint.Y - GLBEndPoint.Y)
                    End If
                End If
            End Using
            PictureBox1.Refresh()
        End If
        newPen.Dispose()

    End Sub
    Private Sub PictureBox1_MouseUp(sender As Object, e As MouseEventArgs) Handles PictureBox1.MouseUp
        ' Edit is enabled only when a drag started with a sheet loaded and marked more than a point.
        If (GLBSheetLoaded And GLBSwMouseDown) = True Then
            EditMenuItem.Enabled = (GLBStartPoint <> GLBEndPoint)
        End If
        ' Cleared on every release, so the next press starts a new drag.
        GLBSwMouseDown = False
    End Sub
    Private Sub PictureBox1_MouseEnter(sender As Object, e As EventArgs) Handles PictureBox1.MouseEnter
        ' A cross cursor shows only while the pointer is over the picture.
        PictureBox1.Cursor = Cursors.Cross
    End Sub
    Private Sub PictureBox1_MouseLeave(sender As Object, e As EventArgs) Handles PictureBox1.MouseLeave
        PictureBox1.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Opens a sheet chosen in a file dialog. The file name without extension is looked up to get
    ''' the sheet index; -1, or a sheet whose origin is 0,0, is reported as unsupported and leaves
    ''' nothing loaded. Otherwise the file is loaded, rotated by the sheet's angle, its block bounds
    ''' are taken, and the first position is shown.
    ''' </summary>
    Private Sub OpenSheet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenSheet.Click
        With Me.FdlgOpenSheet
            .CheckFileExists = True
            .CheckPathExists = True
            .DefaultExt = "Tif"
            .DereferenceLinks = True
            .Filter = "Tif (*.tif)|*.tif|All files|*.*"
            .Multiselect = False
            .RestoreDirectory = True
            .ShowHelp = True
            .ShowReadOnly = False
            .ReadOnlyChecked = False
            .Title = "Vælg helark"
            .ValidateNames = True
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                Try
                    ' State is cleared before the lookup, so a rejected file leaves no sheet
                    ' loaded and the sheet menus disabled.
                    PictureBox1.Image = Nothing
                    FCurrentSheet.Text = ""
                    GLBSheetLoaded = False
                    OpsplitArk.Enabled = False
                    EditMenuItem.Enabled = False
                    ShowMenuItem.Enabled = False

                    GLBMasterIX = MyFunctions.FindSheetIX(System.IO.Path.GetFileNameWithoutExtension(.FileName))
                    If GLBMasterIX = -1 Then
                        MsgBox("Scanningen af " & System.IO.Path.GetFileNameWithoutExtension(.FileName) & " er endnu ikke understøttet i denne version af TOFARK programmet")
                        Exit Sub
                    End If
                    SheetIX = GLBMasterIX
                    ' An origin of 0,0 on both axes is treated as a sheet with no layout data.
                    If Sheetinfo(SheetIX).Xposition = 0 And Sheetinfo(SheetIX).Yposition = 0 Then
                        PictureBox1.Image = Nothing
                        FCurrentSheet.Text = ""
                        GLBSheetLoaded = False
                        ShowMenuItem.Enabled = False
                        MsgBox("Scanningen af " & System.IO.Path.GetFileNameWithoutExtension(.FileName) & " er endnu ikke understøttet i denne version af TOFARK programmet")
                        Exit Sub
                    Else
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

                        FCurrentSheet.Text = System.IO.Path.GetFileNameWithoutExtension(.FileName)
                        OriginalBitmap = Image.FromFile(.FileName)
                        ' Single.Parse reads the stored angle using the current culture's number
                        ' format.
                        OriginalBitmap = MyFunctions.RotateBitmap(OriginalBitmap, Single.Parse(Sheetinfo(SheetIX).Vinkel))
                        GLBSheetLoaded = True
                        OpsplitArk.Enabled = True
                        ShowMenuItem.Enabled = True
                        GLBPosFirst = Sheetinfo(SheetIX).FirstPos
                        GLBPosLast = Sheetinfo(SheetIX).LastPos
                        ' Navigation starts at the block's first position.
                        GLBPosition = GLBPosFirst
                        FPosition.Text = GLBPosition
                        ' The full sheet is shown only until ShowTheStamp replaces it with the
                        ' first crop.
                        PictureBox1.Image = OriginalBitmap
                        ShowTheStamp()
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    End If

                Catch ex As Exception
                    Throw ex
                End Try
            End If
        End With

    End Sub
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click

        Me.Close()

    End Sub

    Private Sub KopierToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KopierToolStripMenuItem.Click

        CopyImagePart()

    End Sub
    ''' <summary>
    ''' Cuts the selected rectangle out of the unmarked SaveOldImage and puts it on the clipboard.
    ''' The branches build the top-left corner and positive sizes as in MouseMove: start (200, 100)
    ''' and end (150, 180) give x 150, y 100, width 50, height 80.
    ''' </summary>
    Private Sub CopyImagePart()
        If GLBStartPoint.X = GLBEndPoint.X And GLBStartPoint.Y = GLBEndPoint.Y Then
        ElseIf GLBStartPoint.X < GLBEndPoint.X Then
            If GLBStartPoint.Y < GLBEndPoint.Y Then
                ManipulatedBitmap = MyFunctions.PartOfImage(SaveOldImage, GLBStartPoint.X, GLBStartPoint.Y, GLBEndPoint.X - GLBStartPoint.X, GLBEndPoint.Y - GLBStartPoint.Y)
            Else
                ManipulatedBitmap = MyFunctions.PartOfImage(SaveOldImage, GLBStartPoint.X, GLBEndPoint.Y, GLBEndPoint.X - GLBStartPoint.X, GLBStartPoint.Y - GLBEndPoint.Y)
            End If
        Else
            If GLBStartPoint.Y < GLBEndPoint.Y Then
                ManipulatedBitmap = MyFunctions.PartOfImage(SaveOldImage, GLBEndPoint.X, GLBStartPoint.Y, GLBStartPoint.X - GLBEndPoint.X, GLBEndPoint.Y - GLBStartPoint.Y)
            Else
                ManipulatedBitmap = MyFunctions.PartOfImage(SaveOldImage, GLBEndPoint.X, GLBEndPoint.Y, GLBStartPoint.X - GLBEndPoint.X, GLBStartPoint.Y - GLBEndPoint.Y)
            End If
        End If
        ' Passing True keeps the image on the clipboard after the program exits.
        Clipboard.SetDataObject(ManipulatedBitmap, True)

    End Sub
    ''' <summary>
    ''' Cuts the selection out of SaveOldImage in the same way as CopyImagePart, then offers to save
    ''' it. The suggested name is the sheet's file name, an underscore and the position in three
    ''' digits, so position 7 gives "_007".
    ''' </summary>
    Private Sub GemUdsnitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GemUdsnitToolStripMenuItem.Click
        If GLBStartPoint.X = GLBEndPoint.X And GLBStartPoint.Y = GLBEndPoint.Y Then
        ElseIf GLBStartPoint.X < GLBEndPoint.X Then
            If GLBStartPoint.Y < GLBEndPoint.Y Then
                ManipulatedBitmap = MyFunctions.PartOfImage(SaveOldImage, GLBStartPoint.X, GLBStartPoint.Y, GLBEndPoint.X - GLBStartPoint.X, GLBEndPoint.Y - GLBStartPoint.Y)
            Else
                ManipulatedBitmap = MyFunctions.PartOfImage(SaveOldImage, GLBStartPoint.X, GLBEndPoint.Y, GLBEndPoint.X - GLBStartPoint.X, GLBStartPoint.Y - GLBEndPoint.Y)
            End If
        Else
            If GLBStartPoint.Y < GLBEndPoint.Y Then
                ManipulatedBitmap = MyFunctions.PartOfImage(SaveOldImage, GLBEndPoint.X, GLBStartPoint.Y, GLBStartPoint.X - GLBEndPoint.X, GLBEndPoint.Y - GLBStartPoint.Y)
            Else
                ManipulatedBitmap = MyFunctions.PartOfImage(SaveOldImage, GLBEndPoint.X, GLBEndPoint.Y, GLBStartPoint.X - GLBEndPoint.X, GLBStartPoint.Y - GLBEndPoint.Y)
            End If
        End If

        SheetIX = GLBMasterIX
        With Me.SaveFileDialog1 'A SaveFileDialog control must be added to the form
            .FileName = Sheetinfo(SheetIX).FileName & "_" & Format(GLBPosition, "000")
            .DefaultExt = "jpg"
            .Filter = "jpg (*.jpg)|*.jpg|tif (*.tif)|*.tif|All files|*.*"
            .RestoreDirectory = True
            .ShowHelp = True
            .Title = "Gem udsnit"
            .ValidateNames = True
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                ' The format follows the chosen extension, compared in upper case; any extension
                ' other than JPG, JPEG, TIF or TIFF saves nothing and shows a message.
                Select Case UCase(IO.Path.GetExtension(.FileName))
                    Case ".JPG", ".JPEG"
                        ManipulatedBitmap.Save(.FileName, ImageFormat.Jpeg)
                    Case ".TIF", ".TIFF"
                        ManipulatedBitmap.Save(.FileName, ImageFormat.Tiff)
                    Case Else
                        MsgBox("Ingen fil dannes. Kun formaterne .JPG eller .TIF understøttes")
                End Select
            End If
        End With

    End Sub
    ''' <summary>
    ''' Fills the two text boxes of the help form and shows it modally.
    ''' </summary>
    Private Sub VisHjælpToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VisHjælpToolStripMenuItem.Click
        Dim HelpTxt As String

        HelpTxt = "Formålet med TOFARK er at gøre navigering i tofarvede helark fra www.bicolour-sheets.example nemmere. "
        HelpTxt = HelpTxt & vbCrLf & "Programmet understøtter alle de 622 helark og blokke der kan downloades fra www.bicolour-sheets.example"
        HelpTxt = HelpTxt & vbCrLf & "Der er understøttelse for øre, cent og skillingsmærker. Programmet understøtter også de filer fra"
        HelpTxt = HelpTxt & vbCrLf & "hjemmesiden som kun indeholder dele af et halark, dog kun hvis det er én samlet blok."
        HelpTxt = HelpTxt & vbCrLf & "Programmet har følgende funktioner:"

        HelpTxt = HelpTxt & vbCrLf & vbCrLf & "1) Åbn et helark. Helarket skal være downloadet fra www.bicolour-sheets.example - det er vigtigt at beholde det"
        HelpTxt = HelpTxt & vbCrLf & "filnavn som helarkert har på www.bicolour-sheets.example"
        HelpTxt = HelpTxt & vbCrLf & vbCrLf & "2) Der kan navigeres med piletasterne, HOME og END. Endvidere kan der indtastes en position og "
        HelpTxt = HelpTxt & vbCrLf & "trykkes ENTER. Hvis der tastes en position markeres feltet med rødt indtil der er trykket ENTER."
        HelpTxt = HelpTxt & vbCrLf & vbCrLf & "3) Når en position vises kan der markeres et udsnit med musen. Når et udsnit er markeret åbnes "
        HelpTxt = HelpTxt & vbCrLf & "menupunktet EDIT og her kan man kopiere udsnittet til udklipsholderen eller udsnittet kan gemmes"
        HelpTxt = HelpTxt & vbCrLf & "i en ny fil."
        FHelpTOFARK.FHelpText1.Text = HelpTxt
        HelpTxt = "Menupunktet: Åbn - Opsplit ark, med denne funktionalitet kan du opsplitte et helark eller en blok i én seperat fil for hver enkelt"
        HelpTxt = HelpTxt & vbCrLf & "position."
        HelpTxt = HelpTxt & vbCrLf & vbCrLf & "Du er velkommen til at sende fejl, kommentarer eller forslag til forbedringer til mig på sheetviewer@mail.example"
        HelpTxt = HelpTxt & vbCrLf & vbCrLf & "God fornøjelse"
        HelpTxt = HelpTxt & vbCrLf & vbCrLf & "Erik Holm"
        FHelpTOFARK.FHelpText2.Text = HelpTxt
        FHelpTOFARK.ShowDialog()

    End Sub
    Private Sub OmTOFARKToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OmTOFARKToolStripMenuItem.Click
        Dim AboutTxt As String
        Dim AppVersion As Version

        ' The version shown is read from the running assembly at run time.
        AppVersion = System.Reflection.Assembly.GetExecutingAssembly.GetName.Version
        FAboutTOFARK.FVersion.Text = "TOFARK version: " & AppVersion.ToString
        AboutTxt = "Med programmet kan man navigere i de tofarvede helark."
        AboutTxt = AboutTxt & vbCrLf & vbCrLf & "Helarkene skal downloades fra på www.bicolour-sheets.example, før de kan indlæses i" & vbCrLf & "TOFARK programmet."
        FAboutTOFARK.FAboutText.Text = AboutTxt

        AboutTxt = "TOFARK er udviklet i 2015. Du er velkommen til at sende fejl, kommentarer" & vbCrLf & "eller forslag til forbedringer til mig på sheetviewer@webmail.example"
        FAboutTOFARK.FAboutComments.Text = AboutTxt
        FAboutTOFARK.ShowDialog()

    End Sub
    ''' <summary>
    ''' Saves every block position as its own file. Only the first position opens a save dialog; its
    ''' folder and extension are reused for the rest. AdjustPosition moves k past positions outside
    ''' the block's columns: with a block 23 to 58, k = 29 becomes 33, so 29 to 32 are skipped and
    ''' Next continues at 34.
    ''' </summary>
    Private Sub OpsplitArk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpsplitArk.Click

        If GLBSheetLoaded = False Then
            Exit Sub
        End If

        SheetIX = GLBMasterIX
        Dim rowpos As Int32
        Dim FirstRowpos As Int32
        Dim columnpos As Int32
        Dim FirstColumnpos As Int32
        Dim YPosition As Int32
        Dim XPosition As Int32
        Dim filename As String
        Dim savedirectory As String = ""
        Dim countfiles = 0

        For k = GLBPosFirst To GLBPosLast
            k = AdjustPosition("RIGHT", k)
            rowpos = Int(((k - 1) / 10))
            ' Row and column offsets and the crop are computed exactly as in ShowTheStamp, so each
            ' file matches the view of that position.
            FirstRowpos = Int(((GLBPosFirst - 1) / 10))
            rowpos = rowpos - FirstRowpos

            columnpos = ((k - 1) Mod 10)
            FirstColumnpos = ((GLBPosFirst - 1) Mod 10)
            columnpos = columnpos - FirstColumnpos
            XPosition = Sheetinfo(SheetIX).Xposition + (columnpos * GLBStampWidth) - GLBMargin
            YPosition = Sheetinfo(SheetIX).Yposition + ((rowpos) * GLBStampHeight) - GLBMargin

            ManipulatedBitmap = MyFunctions.PartOfImage(OriginalBitmap, XPosition, YPosition, GLBStampWidth + (2 * GLBMargin), GLBStampHeight + (2 * GLBMargin))

            ' The first iteration asks for the file name; the chosen path is kept in savedirectory
            ' for the following positions.
            If k = GLBPosFirst Then
                With Me.SaveFileDialog1 'A SaveFileDialog control must be added to the form
                    .FileName = Sheetinfo(SheetIX).FileName & "_Pos_" & Format(k, "000")
                    .DefaultExt = "jpg"
                    .Filter = "jpg (*.jpg)|*.jpg|tif (*.tif)|*.tif|All files|*.*"
                    .RestoreDirectory = True
                    .ShowHelp = True
                    .Title = "Gem udsnit"
                    .ValidateNames = True
                    If .ShowDialog = Windows.Forms.DialogResult.OK Then
                        savedirectory = .FileName
                        Select Case UCase(IO.Path.GetExtension(.FileName))
                            Case ".JPG", ".JPEG"
                                countfiles = countfiles + 1
                                ManipulatedBitmap.Save(.FileName, ImageFormat.Jpeg)
                            Case ".TIF", ".TIFF"
                                countfiles = countfiles + 1
                                ManipulatedBitmap.Save(.FileName, ImageFormat.Tiff)
                            Case Else
                                MsgBox("Ingen filer dannes. Kun formaterne .JPG eller .TIF understøttes")
                        End Select
                    End If
                End With
            ElseIf savedirectory <> "" Then
                ' Later names use the folder and extension of the first file, the sheet's file
                ' name, "_Pos_" and the position in three digits.
                filename = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(savedirectory), Sheetinfo(SheetIX).FileName + "_Pos_" + Format(k, "000") + System.IO.Path.GetExtension(savedirectory))
                ' No Else here: if the first extension was not JPG or TIF, later positions are
                ' skipped without a further message.
                Select Case UCase(IO.Path.GetExtension(savedirectory))
                    Case ".JPG", ".JPEG"
                        countfiles = countfiles + 1
                        ManipulatedBitmap.Save(filename, ImageFormat.Jpeg)
                    Case ".TIF", ".TIFF"
                        countfiles = countfiles + 1
                        ManipulatedBitmap.Save(filename, ImageFormat.Tiff)
                End Select
            Else
                ' A cancelled first dialog leaves savedirectory empty, so k is set to the last
                ' position and the loop ends after this pass.
                k = GLBPosLast
            End If

        Next
        ' The summary appears only when files were written; a block of 1 to 100 is reported as a
        ' full sheet, any other as a block with its bounds.
        If countfiles > 0 Then
            If GLBPosFirst = 1 And GLBPosLast = 100 Then
                MsgBox("Helarket er nu opsplittet og der er dannet " & CStr(countfiles) & " filer i mappen" & vbCrLf & System.IO.Path.GetDirectoryName(savedirectory) + "\", , "Helark opsplittet")
            Else
                MsgBox("Blokken fra position " & CStr(GLBPosFirst) & " til position " & CStr(GLBPosLast) & " er nu " & vbCrLf & "opsplittet og der er dannet " & CStr(countfiles) & " filer i mappen" & vbCrLf & System.IO.Path.GetDirectoryName(savedirectory) + "\", , "Blok opsplittet")
            End If
        End If

    End Sub
    ''' <summary>
    ''' Sizes the scan window to 90 percent of this form, fits its image box inside with fixed
    ''' borders, and shows the whole rotated sheet modally.
    ''' </summary>
    Private Sub OriginalScanningToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OriginalScanningToolStripMenuItem.Click

        ShowOrgScan.Width = Int(Me.Width * 0.9)
        ShowOrgScan.Height = Int(Me.Height * 0.9)
        ShowOrgScan.StartPosition = FormStartPosition.CenterParent
        ShowOrgScan.Text = "Original scanning af " & FCurrentSheet.Text
        ShowOrgScan.ShowOrgScanImage.Top = 10
        ShowOrgScan.ShowOrgScanImage.Left = 10
        ShowOrgScan.ShowOrgScanImage.Width = ShowOrgScan.Width - 36
        ShowOrgScan.ShowOrgScanImage.Height = ShowOrgScan.Height - 60

        ShowOrgScan.ShowOrgScanImage.Image = OriginalBitmap

        ShowOrgScan.ShowDialog()

    End Sub

End Class
