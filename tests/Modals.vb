Imports System.Reflection

''' <summary>
''' Reads and answers, from a timer that ticks inside their modal loop, the message boxes and
''' dialogs that a click opens: each message box's text goes to Seen and is answered with the
''' button that Answer names; any other modal form goes to Dialog.
''' </summary>
Friend Class Modals
    Implements IDisposable

    Friend ReadOnly Seen As New List(Of String)
    Friend Answer As Func(Of String, String) = Function(text) "OK"
    Friend Dialog As Action(Of Form)
    Private ReadOnly Handled As New HashSet(Of Form)
    Private WithEvents Ticker As New Timer With {.Interval = 50, .Enabled = True}

    Private Sub Ticker_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Ticker.Tick
        For Each box As Form In Application.OpenForms.Cast(Of Form).ToArray()
            If Not box.Modal OrElse Not box.Visible OrElse Not Handled.Add(box) Then Continue For
            If box.GetType().Name = "MessageBoxForm" Then
                Dim text As String = box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)
                Seen.Add(text)
                Click(box, Answer(text))
            Else
                Dialog(box)
            End If
        Next
    End Sub

    Friend Shared Sub Click(ByVal box As Form, ByVal button As String)
        Find(Of Button)(box).First(Function(b) b.Text.Replace("&", "") = button).PerformClick()
    End Sub

    Friend Shared Function Find(Of T As Control)(ByVal parent As Control) As List(Of T)
        Dim found As New List(Of T)
        For Each child As Control In parent.Controls
            If TypeOf child Is T Then found.Add(child)
            found.AddRange(Find(Of T)(child))
        Next
        Return found
    End Function

    ''' <summary>
    ''' Answers an open-file dialog with path, or cancels it when path is Nothing.
    ''' </summary>
    Friend Shared Sub ChooseFile(ByVal box As Form, ByVal path As String)
        If path Is Nothing Then
            Click(box, "Cancel")
        Else
            Find(Of ComboBox)(box).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
            Click(box, "Open")
        End If
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ticker.Dispose()
    End Sub
End Class
