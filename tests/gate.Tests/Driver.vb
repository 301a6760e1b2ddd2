Imports System.Reflection
Imports gate

''' <summary>Drives the program's own forms: the stand-in game folder, dialogs answered as a user would, mouse and key events.</summary>
Public Module Driver
    Private exe As String

    ''' <summary>The stand-in game's .exe, written once a run.</summary>
    Public ReadOnly Property GameExe As String
        Get
            If exe Is Nothing Then exe = gamegen.GameFolder.Write(IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName()))
            Return exe
        End Get
    End Property

    Public ReadOnly Property Form As Main
        Get
            Return gate.My.MyProject.Forms.Main
        End Get
    End Property

    ''' <summary>Runs answer on the first open form that fits, once a modal loop runs; disposing the timer gives up.</summary>
    Public Function WhenShown(fits As Func(Of Form, Boolean), answer As Action(Of Form)) As Timer
        Dim t As New Timer With {.Interval = 20}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   If f.Visible AndAlso fits(f) Then
                                       t.Dispose()
                                       answer(f)
                                       Return
                                   End If
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    ''' <summary>Answers every message box until the result is called; it gives what they said, Nothing if none came.</summary>
    Public Function AnswerMessage(result As DialogResult) As Func(Of String)
        Dim said As String = Nothing
        Dim t As New Timer With {.Interval = 20}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Visible AndAlso x.GetType().Name = "MessageBoxForm").ToList()
                                   ' Mono's message box draws its text itself and keeps it in this field.
                                   said &= f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f) & vbLf
                                   f.DialogResult = result
                               Next
                           End Sub
        t.Start()
        Return Function()
                   t.Dispose()
                   Return said
               End Function
    End Function

    ''' <summary>Shows the main window with no file in use.</summary>
    Public Function Started() As Main
        If Not Form.Visible Then Form.Show()
        If Form.IsUsingFile Then Form.Menu_Close.PerformClick()
        Application.DoEvents()
        Return Form
    End Function

    ''' <summary>ロード: types the stand-in exe into the open dialog, then picks the row in マップ選択 (-1: 取り消し).</summary>
    Public Function Loaded(row As Integer) As Main
        Started()
        WhenShown(Function(f) f.Text = Form.ExeOpen.Title,
                  Sub(f)
                      f.ActiveControl.Text = GameExe
                      f.AcceptButton.PerformClick()
                  End Sub)
        Pick(row)
        Form.Menu_Load.PerformClick()
        Application.DoEvents()
        Return Form
    End Function

    ''' <summary>Picks the row in the next マップ選択 and presses 決定, or 取り消し for -1.</summary>
    Public Sub Pick(row As Integer)
        WhenShown(Function(f) TypeOf f Is SelectMap,
                  Sub(f)
                      Dim dialog = CType(f, SelectMap)
                      dialog.maplist.SelectedIndex = row
                      If row < 0 Then dialog.cancelb.PerformClick() Else dialog.enterb.PerformClick()
                  End Sub)
    End Sub

    ''' <summary>Raises an event on a control through its On... method, as Windows Forms does.</summary>
    Public Sub Raise(target As Control, what As String, e As EventArgs)
        target.GetType().GetMethod("On" & what, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(target, {e})
    End Sub

    Public Sub Mouse(target As Control, what As String, button As MouseButtons, x As Integer, y As Integer)
        Raise(target, what, New MouseEventArgs(button, 1, x, y, 0))
    End Sub
End Module
