<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives Form1 as a user would: its default instance, its menu items, keys and mouse, and the
''' modal dialogs it opens.
''' </summary>
Module Ui

    ''' <summary>The file name that the next file dialog gets.</summary>
    Public NextFile As String
    ''' <summary>Every modal form answered, in order: dialogs, file dialogs and MsgBoxes.</summary>
    Public ReadOnly Seen As New List(Of Form)

    ''' <summary>
    ''' Starts a timer, which ticks inside the modal loop, that answers each modal form: a file
    ''' dialog gets NextFile and is accepted, any other form is closed.
    ''' </summary>
    Function Answering() As Timer
        Dim T As New Timer With {.Interval = 100}
        Seen.Clear()
        AddHandler T.Tick, Sub()
                               Dim F As Form = Application.OpenForms(Application.OpenForms.Count - 1)
                               If F.Modal AndAlso F.Visible Then
                                   Seen.Add(F)
                                   If F.GetType.Name = "DialogForm" Then
                                       F.Controls.OfType(Of ComboBox).First(Function(C) C.GetType Is GetType(ComboBox) AndAlso C.DropDownStyle = ComboBoxStyle.DropDown).Text = NextFile
                                       F.AcceptButton.PerformClick()
                                   Else
                                       F.Close()
                                   End If
                               End If
                           End Sub
        T.Start()
        Return T
    End Function

    ''' <summary>Calls a control's protected On... method, the way Windows Forms raises the event.</summary>
    Sub Raise(C As Control, OnMethod As String, Args As EventArgs)
        GetType(Control).GetMethod(OnMethod, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(C, {Args})
    End Sub

    Sub Press(F As Form, Key As Keys)
        Raise(F, "OnKeyDown", New KeyEventArgs(Key))
    End Sub

    Function Picture(F As Form) As PictureBox
        Return CType(F.Controls("PictureBox1"), PictureBox)
    End Function

End Module
