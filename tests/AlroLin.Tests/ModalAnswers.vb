''' <summary>
''' Answers the next modal windows in order: a file dialog gets the path typed in, a message box
''' the result (its text is kept in Msgs), another dialog the action. Any window past the last
''' step is cancelled, so nothing can hang.
''' </summary>
Friend Class ModalAnswers
    Implements IDisposable

    Friend ReadOnly Msgs As New List(Of String)
    Private ReadOnly m_steps As New Queue(Of Object)
    Private ReadOnly m_tm As New Timer With {.Interval = 100}
    Private m_last As Form

    Friend Sub Answer(ParamArray steps() As Object)
        Msgs.Clear()
        m_steps.Clear()
        Array.ForEach(steps, AddressOf m_steps.Enqueue)
        If m_tm.Enabled Then Exit Sub
        AddHandler m_tm.Tick, Sub()
                                  Dim f As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x.Modal AndAlso x.Visible)
                                  If f Is m_last Then Exit Sub ' still closing
                                  m_last = f
                                  If f Is Nothing Then Exit Sub
                                  Dim st As Object = If(m_steps.Count > 0, m_steps.Dequeue(), DialogResult.Cancel)
                                  If f.GetType().Name = "MessageBoxForm" Then Msgs.Add(TestApp.Field(f, "msgbox_text"))
                                  If TypeOf st Is String Then
                                      f.Controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = st
                                      DirectCast(f.AcceptButton, Button).PerformClick()
                                  ElseIf TypeOf st Is DialogResult Then
                                      f.DialogResult = st
                                  Else
                                      DirectCast(st, Action(Of Form))(f)
                                  End If
                              End Sub
        m_tm.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_tm.Stop()
    End Sub
End Class
