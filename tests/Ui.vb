Imports System.Drawing.Imaging
Imports System.Reflection

''' <summary>
''' Drives Form1 as a person would: shows it, raises its handlers, and answers the modal dialogs
''' that a handler opens from a timer that runs inside the dialog's own message loop.
''' </summary>
Friend Module Ui
    Private Const Hidden As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    Function Shown() As Form1
        Dim f As New Form1()
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>Form1 shown with a dropped PNG Picture of that size.</summary>
    Function Loaded(width As Integer, height As Integer) As Form1
        Dim f = Shown()
        Fire(f, "Form1_DragDrop", Drop(Picture(width, height, ImageFormat.Png, ".png")))
        Return f
    End Function

    Sub Fire(f As Form1, handler As String, e As EventArgs)
        GetType(Form1).GetMethod(handler, Hidden).Invoke(f, {f, e})
        Application.DoEvents()
    End Sub

    Function Mouse(x As Integer, y As Integer) As MouseEventArgs
        Return New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)
    End Function

    ''' <summary>Puts the cursor at a point of the form, where the drag handlers read it.</summary>
    Sub CursorAt(f As Form1, x As Integer, y As Integer)
        Cursor.Position = f.PointToScreen(New Point(x, y))
    End Sub

    Sub Press(f As Form1, key As Keys)
        Dim onKeyDown = GetType(Control).GetMethod("OnKeyDown", Hidden)
        onKeyDown.Invoke(f.ButtonEx1, {New KeyEventArgs(key)})
        Application.DoEvents()
    End Sub

    Function IsInputKey(c As Control, key As Keys) As Boolean
        Return CBool(c.GetType.GetMethod("IsInputKey", Hidden).Invoke(c, {key}))
    End Function

    ''' <summary>A picture whose every pixel tells its place: red is x, green is y.</summary>
    Function Picture(width As Integer, height As Integer, format As ImageFormat, ext As String) As String
        Dim path = IO.Path.Combine(IO.Path.GetTempPath, Guid.NewGuid.ToString & ext)
        Using b As New Bitmap(width, height)
            For x = 0 To width - 1
                For y = 0 To height - 1
                    b.SetPixel(x, y, Color.FromArgb(255, x Mod 256, y Mod 256, 77))
                Next
            Next
            b.Save(path, format)
        End Using
        Return path
    End Function

    Function Drop(path As String) As DragEventArgs
        Return New DragEventArgs(New DataObject(DataFormats.FileDrop, {path}), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)
    End Function

    ''' <summary>Runs act while every tick calls answer, for the dialog that act opens.</summary>
    Sub Answering(answer As Action, act As Action)
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub() answer()
            t.Start()
            act()
        End Using
    End Sub

    ''' <summary>Runs act, answers each message box it shows, and returns their texts.</summary>
    Function MessageBoxes(answer As DialogResult, act As Action) As List(Of String)
        Dim texts As New List(Of String)
        Dim seen As New HashSet(Of Form)
        Answering(Sub()
                      For Each box In Application.OpenForms.Cast(Of Form).Where(Function(b) b.GetType.Name = "MessageBoxForm").ToList
                          If seen.Add(box) Then
                              texts.Add(CStr(box.GetType.GetField("msgbox_text", Hidden).GetValue(box)))
                              box.DialogResult = answer
                          End If
                      Next
                  End Sub, act)
        Return texts
    End Function

    ''' <summary>Runs act and hands path to the file dialog it opens, as if typed and opened.
    ''' The dialog opens in the test folder, which holds no pictures: Mono's dialog, closed while it
    ''' still makes thumbnails of a folder's pictures, deadlocks.</summary>
    Sub Choose(dialog As FileDialog, path As String, act As Action)
        dialog.InitialDirectory = Environment.CurrentDirectory
        Answering(Sub()
                      Dim box = CType(GetType(FileDialog).GetField("fileNameComboBox", Hidden).GetValue(dialog), ComboBox)
                      If box Is Nothing OrElse Not box.Visible Then Exit Sub
                      box.Text = path
                      CType(GetType(FileDialog).GetField("openSaveButton", Hidden).GetValue(dialog), Button).PerformClick()
                  End Sub, act)
    End Sub
End Module
