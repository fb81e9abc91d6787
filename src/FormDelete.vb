''' <summary>
''' Asks whether the named project, with its data files, is to be deleted.
''' </summary>
Public NotInheritable Class FormDelete

    Private Sub New()
    End Sub

    Public Shared Function Show(ByVal projectName As String) As DialogResult
        Return MessageDialog.Show({projectName,
                                   "指定されたプロジェクトを削除します。",
                                   "（関連するデータファイルも削除されます）",
                                   "よろしいですか？"},
                                  "プロジェクトの削除",
                                  MessageBoxButtons.YesNo,
                                  MessageBoxIcon.Question,
                                  MessageBoxDefaultButton.Button2)
    End Function

End Class
