''' <summary>
''' Shows a dialog whose OK button counts down once Timer1 fires and starts Timer2, closing the form
''' at zero or when OK is clicked.
''' </summary>
Public Class message

    Dim i As Integer
    Private Sub Form9_load() Handles MyBase.Load
        ' Starting at 6, the first Timer2 tick shows "OK (5)" and the sixth tick reaches 0 and
        ' closes.
        i = 6
        Button1.Text = "OK"
        Icon = My.Resources.icon
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer2.Start()
    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        i = i - 1

        Dim temps2 As String = i

        Button1.Text = "OK (" + temps2 + ")"

        If i = 0 Then
            Timer2.Stop()
            Me.Close()
        End If

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Stops the countdown so no later tick runs.
        Timer2.Stop()
        Me.Close()

    End Sub
End Class
