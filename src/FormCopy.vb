''' <summary>
''' Copies a project under a new name and moves its data files into a folder for that name. The
''' constructor loads the stored project collection and settings and keeps the given project with
''' its current name. Every edit of the name box reruns the validation, which sets the message label
''' and enables or disables Yes. Yes validates once more, then copies each floor's and crude's files
''' into the new folder and points their paths there. The project object passed in is renamed and
''' changed in place.
''' </summary>
Public Class FormCopy

    Public Sub New(ByVal myProject As Project)
        MyBase.New()
        Me.MyProjectCollection = ProjectIO.LoadProject()
        Me.MyProjectSetting = ProjectIO.LoadSetting()
        Me.MyProject = myProject
        ' Kept apart from MyProject because SaveProject overwrites MyProject.ProjectName, while
        ' validation must still compare against the original name.
        Me.MyProjectName = myProject.ProjectName
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
    End Sub

    Private IsShown As Boolean = False
    Private MyProjectCollection As ProjectCollection
    Private MyProject As Project
    Private MyProjectName As String
    Private MyProjectSetting As ProjectSetting

    Private Sub FormCopy_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        SetWindowLocation(Me)
        ClearControlsContents(Me.Controls)

        ' Reloaded here, so the duplicate-name check uses the collection as stored when the form
        ' loads.
        MyProjectCollection = ProjectIO.LoadProject()
        LabelMessage.Text = Nothing
        LabelMessage1.Text = MyProjectName
        ' Setting the text raises TextChanged, so validation runs at once; since the box holds the
        ' original name, it shows the same-name message and Yes starts disabled.
        TextData12.Text = MyProjectName

        Me.ActiveControl = BtnNo
    End Sub

    Private Sub FormCopy_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        IsShown = True
    End Sub

    Private Sub BtnYes_Click(sender As Object, e As EventArgs) Handles BtnYes.Click
        ' Checked again on click; on an error the form stays open with the message shown.
        If Not IsErrorStep1() Then
            SaveProject()
            Me.Close()
        End If
    End Sub

    Private Sub BtnNo_Click(sender As Object, e As EventArgs) Handles BtnNo.Click
        Me.Close()
    End Sub

    Private Sub SaveProject()
        MyProject.SetUpdateInfo()
        MyProject.ProjectName = TextData12.Text

        ' With PfeDataDir "D:\Data" and new name "B", every copied file lands under "D:\Data\B".
        Dim CopyDir As String = MyProjectSetting.PfeDataDir + "\" + MyProject.ProjectName
        ' Each target base name in the copy folder, with the source base name copied to it.
        Dim CopiedFrom As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Dim DstPathFileName As String
        Dim SrcPathFileName As String
        For Each MyFloor As Floor In MyProject.FloorList
            If String.IsNullOrEmpty(MyFloor.PathValue) Then
                Continue For
            End If
            ' The extension is dropped, so the four sibling files checked below are found whatever
            ' extension PathValue carries; "C:\p\F1.PXA" gives "C:\p\F1".
            SrcPathFileName = IO.Path.GetDirectoryName(MyFloor.PathValue) + "\" + IO.Path.GetFileNameWithoutExtension(MyFloor.PathValue)
            DstPathFileName = CopyDir + "\" + IO.Path.GetFileNameWithoutExtension(MyFloor.PathValue)
            ' Every file goes into the one copy folder. Floors sharing one file keep sharing its
            ' copy; a base name already taken by another folder's file gives way to the floor name.
            If CopiedFrom.ContainsKey(DstPathFileName) AndAlso CopiedFrom(DstPathFileName) <> SrcPathFileName Then DstPathFileName = CopyDir + "\" + MyFloor.DataName
            CopiedFrom(DstPathFileName) = SrcPathFileName

            ' A missing sibling file is skipped without error; an existing file at the destination
            ' is overwritten.
            If My.Computer.FileSystem.FileExists(SrcPathFileName + ".PXA") Then
                My.Computer.FileSystem.CopyFile(SrcPathFileName + ".PXA", DstPathFileName + ".PXA", True)
            End If
            If My.Computer.FileSystem.FileExists(SrcPathFileName + ".PXAB") Then
                My.Computer.FileSystem.CopyFile(SrcPathFileName + ".PXAB", DstPathFileName + ".PXAB", True)
            End If
            If My.Computer.FileSystem.FileExists(SrcPathFileName + ".PXAS") Then
                My.Computer.FileSystem.CopyFile(SrcPathFileName + ".PXAS", DstPathFileName + ".PXAS", True)
            End If
            If My.Computer.FileSystem.FileExists(SrcPathFileName + ".jpg") Then
                My.Computer.FileSystem.CopyFile(SrcPathFileName + ".jpg", DstPathFileName + ".jpg", True)
            End If
            ' The path is set to the .PXA name in the copy folder, whatever extension the source
            ' path had.
            MyFloor.PathValue = DstPathFileName + ".PXA"
        Next

        Dim SrcPathFileNameCrude As String
        Dim DstPathFileNameCrude As String
        For Each MyCrude As Crude In MyProject.CrudeList
            If String.IsNullOrEmpty(MyCrude.PathValue) Then
                Continue For
            End If
            ' Same steps as for floors, with CopiedFrom shared, so a crude whose base name is
            ' already taken by a floor file from another folder also falls back to its DataName.
            SrcPathFileNameCrude = IO.Path.GetDirectoryName(MyCrude.PathValue) + "\" + IO.Path.GetFileNameWithoutExtension(MyCrude.PathValue)
            DstPathFileNameCrude = CopyDir + "\" + IO.Path.GetFileNameWithoutExtension(MyCrude.PathValue)
            If CopiedFrom.ContainsKey(DstPathFileNameCrude) AndAlso CopiedFrom(DstPathFileNameCrude) <> SrcPathFileNameCrude Then DstPathFileNameCrude = CopyDir + "\" + MyCrude.DataName
            CopiedFrom(DstPathFileNameCrude) = SrcPathFileNameCrude
            If My.Computer.FileSystem.FileExists(SrcPathFileNameCrude + ".PXA") Then
                My.Computer.FileSystem.CopyFile(SrcPathFileNameCrude + ".PXA", DstPathFileNameCrude + ".PXA", True)
            End If
            If My.Computer.FileSystem.FileExists(SrcPathFileNameCrude + ".PXAB") Then
                My.Computer.FileSystem.CopyFile(SrcPathFileNameCrude + ".PXAB", DstPathFileNameCrude + ".PXAB", True)
            End If
            If My.Computer.FileSystem.FileExists(SrcPathFileNameCrude + ".PXAS") Then
                My.Computer.FileSystem.CopyFile(SrcPathFileNameCrude + ".PXAS", DstPathFileNameCrude + ".PXAS", True)
            End If
            If My.Computer.FileSystem.FileExists(SrcPathFileNameCrude + ".jpg") Then
                My.Computer.FileSystem.CopyFile(SrcPathFileNameCrude + ".jpg", DstPathFileNameCrude + ".jpg", True)
            End If
            MyCrude.PathValue = DstPathFileNameCrude + ".PXA"
        Next
    End Sub

    ''' <summary>
    ''' Returns True when the name is rejected. Each failing check overwrites the message, so the
    ''' last failure shown wins, except the duplicate check, which keeps an earlier message.
    ''' </summary>
    Private Function IsErrorStep1()
        Dim isError As Boolean = False
        If String.IsNullOrEmpty(TextData12.Text) Then
            LabelMessage.Text = "プロジェクト名が指定されていません。"
            isError = True
        End If
        ' The name is the name of the project's data folder.
        If TextData12.Text.IndexOfAny(IO.Path.GetInvalidFileNameChars()) >= 0 Then
            LabelMessage.Text = "プロジェクト名に使用できない文字が含まれています。"
            isError = True
        End If
        ' Case-sensitive, so a name differing from the original only in case passes here and is
        ' judged by the loop below.
        If TextData12.Text = MyProjectName Then
            LabelMessage.Text = "同じプロジェクト名は指定出来ません。"
            isError = True
        End If
        For Each prj As Project In MyProjectCollection
            ' Folder names ignore case, so a name differing only in case is taken too. An earlier
            ' message is not overwritten.
            If Not TextData12.Text.Equals(MyProjectName) AndAlso TextData12.Text.Equals(prj.ProjectName, StringComparison.OrdinalIgnoreCase) Then
                If isError = False Then
                    LabelMessage.Text = "指定されたプロジェクト名は、既に登録されています。"
                End If
                isError = True
                Exit For
            End If
        Next
        ' The message is cleared only when every check passed.
        If isError = False Then
            LabelMessage.Text = Nothing
        End If
        BtnYes.Enabled = Not isError

        Return isError
    End Function

    Private Sub TextData12_TextChanged(sender As Object, e As EventArgs) Handles TextData12.TextChanged
        ' The result is discarded; the call is made for its effect on the message and the Yes
        ' button.
        IsErrorStep1()
    End Sub

End Class
