' Stand-in for the Windows API Code Pack taskbar (Microsoft.WindowsAPICodePack.Taskbar), which no
' registry here serves. There is no taskbar here: the progress value is accepted and dropped.
Namespace Global.Microsoft.WindowsAPICodePack.Taskbar

    Public Class TaskbarManager
        Public Shared ReadOnly Property Instance As New TaskbarManager

        Public Sub SetProgressValue(currentValue As Integer, maximumValue As Integer)
        End Sub
    End Class

End Namespace
