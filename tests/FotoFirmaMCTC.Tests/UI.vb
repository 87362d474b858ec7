Imports System.Reflection

' The program's forms run on the test's thread: modal dialogs are answered by a timer on that thread.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Module UI
    ''' <summary>
    ''' Pumps messages until the condition holds or ten seconds pass.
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

    Sub Pump(ms As Integer)
        Dim limit As Date = Date.Now.AddMilliseconds(ms)
        PumpUntil(Function() Date.Now > limit)
    End Sub

    ''' <summary>
    ''' Answers every modal dialog that opens while the action runs, in order, with the handlers given.
    ''' </summary>
    Function WithDialogs(action As Action, ParamArray handlers As Action(Of Form)()) As List(Of Form)
        Dim seen As New List(Of Form)
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If f.Modal AndAlso f.Visible AndAlso Not seen.Contains(f) Then
                                           seen.Add(f)
                                           If seen.Count <= handlers.Length Then handlers(seen.Count - 1)(f)
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Dispose()
        End Try
        Return seen
    End Function

    ''' <summary>
    ''' The text of a message box shown by the program.
    ''' </summary>
    Function MessageText(f As Form) As String
        Return CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
    End Function

    ReadOnly CloseIt As Action(Of Form) = Sub(f) f.Close()
End Module
