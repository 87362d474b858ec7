Imports System.Reflection

' The program's forms run on the test's thread: modal dialogs are answered by a timer on that thread.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Module UI
    ''' <summary>
    ''' Pumps messages until the condition holds or the seconds pass.
    ''' </summary>
    Function PumpUntil(condition As Func(Of Boolean), Optional seconds As Integer = 10) As Boolean
        Dim limit As Date = Date.Now.AddSeconds(seconds)
        Do
            Application.DoEvents()
            If condition() Then Return True
            If Date.Now > limit Then Return False
            Threading.Thread.Sleep(20)
        Loop
    End Function

    ''' <summary>
    ''' Answers the modal dialogs that open while the action runs, in order, with the handlers given,
    ''' and returns them all.
    ''' </summary>
    Function WithDialogs(action As Action, ParamArray handlers As Action(Of Form)()) As List(Of Form)
        Dim seen As New List(Of Form)
        Dim failure As Exception = Nothing
        Dim already As List(Of Form) = Application.OpenForms.Cast(Of Form).ToList()
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If f.Modal AndAlso f.Visible AndAlso Not seen.Contains(f) AndAlso Not already.Contains(f) Then
                                           seen.Add(f)
                                           ' Answered from the dialog's own message loop, so that a
                                           ' dialog it opens is seen too.
                                           ' A dialog past the handlers, or one whose handler
                                           ' fails, is closed so that the test goes on.
                                           Dim handler = If(seen.Count <= handlers.Length, handlers(seen.Count - 1), CloseIt)
                                           f.BeginInvoke(Sub()
                                                             Try
                                                                 handler(f)
                                                             Catch ex As Exception
                                                                 If failure Is Nothing Then failure = ex
                                                                 f.Close()
                                                             End Try
                                                         End Sub)
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Dispose()
        End Try
        If failure IsNot Nothing Then Throw New Exception("A dialog's handler failed", failure)
        Return seen
    End Function

    ''' <summary>
    ''' The text of a message box shown by the program.
    ''' </summary>
    Function MessageText(f As Form) As String
        Return CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
    End Function

    Public ReadOnly CloseIt As Action(Of Form) = Sub(f) f.Close()

    ''' <summary>
    ''' Answers a file dialog with the file given, as a user typing its name and pressing the button.
    ''' </summary>
    Function ChooseFile(dialog As FileDialog, file As String) As Action(Of Form)
        Return Sub(f)
                   Dim field = Function(name As String) GetType(FileDialog).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialog)
                   CType(field("fileNameComboBox"), ComboBox).Text = file
                   CType(field("openSaveButton"), Button).PerformClick()
               End Sub
    End Function

    ''' <summary>
    ''' Raises a control's event as the user's action does, through its protected On... method.
    ''' </summary>
    Sub Raise(control As Control, method As String, e As EventArgs)
        control.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(control, {e})
    End Sub

    ''' <summary>
    ''' Moves a slider as the user drags it and lets it go.
    ''' </summary>
    Sub Slide(bar As TrackBar, value As Integer)
        bar.Value = value
        Raise(bar, "OnScroll", EventArgs.Empty)
        Raise(bar, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
    End Sub

    ''' <summary>
    ''' Drags the rectangle in the middle of the picture a few pixels, as the user does with the mouse.
    ''' </summary>
    Sub Drag(picture As PictureBox)
        Dim x = picture.Width \ 2, y = picture.Height \ 2
        Raise(picture, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, x, y, 0))
        Raise(picture, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, x + 5, y + 5, 0))
        Raise(picture, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, x + 5, y + 5, 0))
    End Sub

    ''' <summary>
    ''' Shows the main form as the program does, through My.Forms, and waits until it is shown.
    ''' </summary>
    Function OpenMain() As FotoFirma
        Dim main = FotoFirmaMCTC.My.MyProject.Forms.FotoFirma
        main.Show()
        PumpUntil(Function() main.Tag IsNot Nothing AndAlso main.Text.StartsWith(main.Tag.ToString))
        Return main
    End Function

    ''' <summary>
    ''' A picture file of the size given, in a new folder, with a gradient so that changes show.
    ''' </summary>
    Function PictureFile(width As Integer, height As Integer, Optional name As String = "picture.png") As String
        Dim folder = IO.Path.Combine(IO.Path.GetTempPath(), "fotofirma-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(folder)
        Using bmp As New Bitmap(width, height)
            For y = 0 To height - 1
                For x = 0 To width - 1
                    bmp.SetPixel(x, y, Color.FromArgb(60 + 120 * x \ width, 60 + 120 * y \ height, 100))
                Next
            Next
            bmp.Save(IO.Path.Combine(folder, name), Imaging.ImageFormat.Png)
        End Using
        Return IO.Path.Combine(folder, name)
    End Function
End Module

Module Pictures
    ''' <summary>
    ''' The mean brightness of a picture, from 0 to 1.
    ''' </summary>
    Function Mean(picture As Image) As Double
        Dim bmp As New Bitmap(picture)
        Dim sum As Double
        For y = 0 To bmp.Height - 1 Step 4
            For x = 0 To bmp.Width - 1 Step 4
                sum += bmp.GetPixel(x, y).GetBrightness()
            Next
        Next
        Return sum / (((bmp.Width + 3) \ 4) * ((bmp.Height + 3) \ 4))
    End Function

    ''' <summary>
    ''' Opens an editor from the main form on a picture, as the Foto or Firma button does, and
    ''' answers it and the dialogs it opens with the handlers given, once it has finished showing.
    ''' </summary>
    Function Edit(main As FotoFirma, button As Button, picture As String, ParamArray handlers As Action(Of Form)()) As List(Of Form)
        main.Img.Image = Image.FromFile(picture)
        main.FotoP.Enabled = True
        main.FirmaP.Enabled = True
        Dim editor = handlers(0)
        handlers(0) = Sub(f)
                          Assert.True(PumpUntil(Function() Not f.Controls("MsgW").Visible))
                          editor(f)
                      End Sub
        Return WithDialogs(Sub() button.PerformClick(), handlers)
    End Function
End Module
