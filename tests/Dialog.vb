Imports System.Windows.Forms

''' <summary>
''' Answers the next window that a job opens over Form1 as a user would: by its default button, or
''' by closing it where it has none. Text holds that window's caption and, for a message box, its
''' message.
''' </summary>
Friend Class Dialog
    Public Text As String
    Private ReadOnly Timer As New Timer With {.Interval = 200}

    Public Sub New()
        AddHandler Timer.Tick, AddressOf Answer
        Timer.Start()
    End Sub

    Private Sub Answer(ByVal sender As Object, ByVal e As EventArgs)
        Dim Window As Form = Application.OpenForms(Application.OpenForms.Count - 1)
        If TypeOf Window Is 批量图片合并器.Form1 Then Exit Sub
        Timer.Stop()
        Dim Message = Window.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Text = Window.Text & If(Message Is Nothing, "", vbLf & Message.GetValue(Window))
        Window.Invoke(Sub()
                          If Window.AcceptButton Is Nothing Then Window.Close() Else Window.AcceptButton.PerformClick()
                      End Sub)
    End Sub
End Class
