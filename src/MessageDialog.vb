''' <summary>
''' The program's message box: each item of the array is one line of the message.
''' </summary>
Public NotInheritable Class MessageDialog

    Private Sub New()
    End Sub

    Public Shared Function Show(ByVal lines() As String, ByVal caption As String,
                                ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon,
                                ByVal defaultButton As MessageBoxDefaultButton) As DialogResult
        Return MessageBox.Show(String.Join(vbCrLf, lines), caption, buttons, icon, defaultButton)
    End Function

End Class
