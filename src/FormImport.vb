''' <summary>
''' Imports projects from an exported XML list into the caller's ProjectCollection. Setting the path
''' box, whether from the registry on load, from the file dialog or by typing, reloads the file into
''' MySrcProjectCollection and rebuilds the tree: one top-level node per project, in file order,
''' with every project checked. The check handlers keep the select, deselect and import buttons in
''' step with the checks. On import, each checked project whose name is not yet in the destination
''' has its data files copied into its own folder under the data directory and its paths rewritten
''' to the copies, and is then appended to the destination. The path is stored in the registry
''' afterwards and the form closes with OK.
''' </summary>
Public Class FormImport
    ''' <summary>
    ''' The "Path" value under this current-user key, beside FormExport's, holds the last imported file.
    ''' </summary>
    Private ReadOnly RegistryKeyImport As String = FormExport.RegistryKeyExport.Substring(0, FormExport.RegistryKeyExport.LastIndexOf("\"c)) & "\Import"      'レジストリのキー値（インポート）

    ''' <summary>
    ''' The caller's list; imported projects are appended to this same object, so the caller sees
    ''' them once the form returns OK.
    ''' </summary>
    Private MyDstProjectCollection As ProjectCollection     'プロジェクトコレクション（取込先）
    ''' <summary>
    ''' Rebuilt from the file on each path change; the index of a top-level tree node is an index
    ''' into it.
    ''' </summary>
    Private MySrcProjectCollection As ProjectCollection     'プロジェクトコレクション（インポートファイル）

    Sub New(ByVal myCollection As ProjectCollection)

        Me.MyDstProjectCollection = myCollection
        ' Starts empty so the collection is never Nothing before a path is set.
        Me.MySrcProjectCollection = New ProjectCollection()

        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()

    End Sub

    '------------------------------------------------------------
    ' フォームロード時
    '------------------------------------------------------------
    Private Sub FormImport_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Call CommonGui.SetWindowLocation(Me)

        '登録してある場所を入力する（ツリー表示はTextChangedで行う）
        Me.TextImportPath.Text = DirectCast(Microsoft.Win32.Registry.GetValue(Me.RegistryKeyImport, "Path", Nothing), String)
    End Sub

    Private Sub BtnAllSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAllSelect.Click
        Call FormExport.SetChecked(Me.TreeViewProject.Nodes, True)
    End Sub

    Private Sub BtnAllDeselect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAllDeselect.Click
        Call FormExport.SetChecked(Me.TreeViewProject.Nodes, False)
    End Sub

    '------------------------------------------------------------
    ' インポートファイルを指定
    '------------------------------------------------------------
    Private Sub BtnImportPath_Click(sender As System.Object, e As System.EventArgs) Handles BtnImportPath.Click
        Dim ofDialog As New OpenFileDialog()
        ' A path with characters not allowed in paths presets nothing, as in the export.
        If Not String.IsNullOrEmpty(Me.TextImportPath.Text) AndAlso Me.TextImportPath.Text.IndexOfAny(System.IO.Path.GetInvalidPathChars()) < 0 Then
            ' The dialog opens on the current file's folder and name.
            ofDialog.FileName = System.IO.Path.GetFileName(Me.TextImportPath.Text)
            ofDialog.InitialDirectory = System.IO.Path.GetDirectoryName(Me.TextImportPath.Text)
        End If
        ofDialog.Filter = "XMLファイル(*.XML)|*.xml|すべてのファイル(*.*)|*.*"
        ofDialog.Title = "インポートするファイルを指定してください"
        ' The process's current directory is put back after the dialog closes.
        ofDialog.RestoreDirectory = True
        ' Only OK changes the path; setting it raises TextChanged, which reloads the tree.
        If ofDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.TextImportPath.Text = ofDialog.FileName
        End If
    End Sub

    '------------------------------------------------------------
    ' インポートファイル変更：ファイルのプロジェクトをツリー表示
    '------------------------------------------------------------
    Private Sub TextImportPath_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextImportPath.TextChanged
        ' A missing file gives an empty list (ProjectIO.LoadProject).
        Me.MySrcProjectCollection = ProjectIO.LoadProject(Me.TextImportPath.Text)
        ' The tree is cleared first so a new file replaces the previous projects instead of adding
        ' to them; a file with no projects leaves the tree empty.
        Me.TreeViewProject.Nodes.Clear()
        Dim dispFolder As TreeNode
        ' Each project becomes one top-level node whose children are its floors, then its crude
        ' items, in list order.
        For Each myProject As Project In Me.MySrcProjectCollection
            dispFolder = New TreeNode(myProject.ProjectName)
            For Each myFloor As Floor In myProject.FloorList
                ' Paths in the file are relative to the XML's folder, so they are made absolute
                ' here for the node to look at the files beside it.
                dispFolder.Nodes.Add(FormExport.DispChildNode(myFloor.DataName, myFloor.PathCheck, Me.GetSourcePath(myFloor.PathValue)))
            Next
            For Each myCrude As Crude In myProject.CrudeList
                dispFolder.Nodes.Add(FormExport.DispChildNode(myCrude.DataName, myCrude.PathCheck, Me.GetSourcePath(myCrude.PathValue)))
            Next
            Me.TreeViewProject.Nodes.Add(dispFolder)
        Next
        Call FormExport.SetChecked(Me.TreeViewProject.Nodes, True)
        ' Called directly with no event arguments, which the handler never reads, so the buttons
        ' are refreshed even when the file holds no projects and no check changes.
        Call TreeViewProject_AfterCheck(Me.TreeViewProject, Nothing)
    End Sub

    Private Sub TreeViewProject_BeforeCheck(sender As System.Object, e As System.Windows.Forms.TreeViewCancelEventArgs) Handles TreeViewProject.BeforeCheck
        ' As in the export, only project nodes can be checked.
        e.Cancel = (e.Node.Level > 0)
    End Sub

    Private Sub TreeViewProject_AfterCheck(sender As System.Object, e As System.Windows.Forms.TreeViewEventArgs) Handles TreeViewProject.AfterCheck
        ' Select-all is offered while some project is unchecked, and deselect-all while some
        ' project is checked.
        Me.BtnAllSelect.Enabled = FormExport.ExistChecked(Me.TreeViewProject.Nodes, False)
        Me.BtnAllDeselect.Enabled = FormExport.ExistChecked(Me.TreeViewProject.Nodes, True)
        ' Import needs at least one checked project, the same condition as deselect-all.
        Me.BtnImport.Enabled = Me.BtnAllDeselect.Enabled
    End Sub

    '------------------------------------------------------------
    ' インポート開始
    '------------------------------------------------------------
    Private Sub BtnImport_Click(sender As System.Object, e As System.EventArgs) Handles BtnImport.Click
        ' Without a file or a checked project the button is disabled (TreeViewProject_AfterCheck).
        Select Case MessageDialog.Show({"指定されたプロジェクトのインポートを行います。", "よろしいですか？"},
                                       "プロジェクトのインポート",
                                       MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            ' Only Yes goes on; No or closing the question leaves both collections unchanged.
            Case Windows.Forms.DialogResult.Yes
            Case Else
                Exit Sub
        End Select

        Dim message As New List(Of String)
        ' The first line of the report; a line is added for each project skipped as a duplicate.
        message.Add("指定されたプロジェクトのインポートが完了しました。")
        ' The data folder is read once for the whole import.
        Dim dataDir As String = ProjectIO.LoadSetting().PfeDataDir
        For Each folderNode As TreeNode In Me.TreeViewProject.Nodes
            If folderNode.Checked = False Then Continue For
            ' Tree node N is project N of the file: the tree shows every project unfiltered.
            Dim myProject As Project = Me.MySrcProjectCollection(folderNode.Index)
            ' A name already in the list is not added a second time.
            If Me.MyDstProjectCollection.Any(Function(p) p.ProjectName = myProject.ProjectName) Then
                message.Add("既に登録されているため、インポートしませんでした : " & myProject.ProjectName)
                Continue For
            End If
            ' Each project's files go into a folder named after the project, whatever folder the
            ' export held them in: project A with data folder D gives D\A.
            Dim importDir As String = dataDir & "\" & myProject.ProjectName
            For Each myFloor As Floor In myProject.FloorList
                ' The project object from the file is itself changed and then added, so its paths
                ' point at the copies.
                myFloor.PathValue = Me.ImportChildNode(importDir, myFloor.PathCheck, myFloor.PathValue)
            Next
            For Each myCrude As Crude In myProject.CrudeList
                myCrude.PathValue = Me.ImportChildNode(importDir, myCrude.PathCheck, myCrude.PathValue)
            Next
            ' Appended after the projects already in the list.
            Me.MyDstProjectCollection.Add(myProject)
        Next

        ' The path is remembered only after an import is confirmed, not when the window is closed.
        Microsoft.Win32.Registry.SetValue(Me.RegistryKeyImport, "Path", Me.TextImportPath.Text)
        Call MessageDialog.Show(message.ToArray(), "プロジェクトのインポート",
                                MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClose.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The exported paths are relative to the folder of the XML file (FormExport.ExportChildNode).
    ''' </summary>
    Private Function GetSourcePath(ByVal pathValue As String) As String
        ' An empty path means the item has no data file; it stays empty in the tree and after
        ' import.
        If String.IsNullOrEmpty(pathValue) Then
            Return pathValue
        End If
        ' For example, an XML file C:\out\out.xml and the value A\1F.PXA give C:\out\A\1F.PXA.
        Return System.IO.Path.GetDirectoryName(Me.TextImportPath.Text) & "\" & pathValue
    End Function

    ''' <summary>
    ''' Copies the data file and its companions into importDir and returns the new absolute path.
    ''' </summary>
    Private Function ImportChildNode(ByVal importDir As String, ByVal pathCheck As Boolean, ByVal pathValue As String) As String
        If String.IsNullOrEmpty(pathValue) Then
            Return pathValue
        End If
        ' Base name without extension, so each companion is found by adding its extension:
        ' A\1F.PXA beside C:\out\out.xml gives C:\out\A\1F.
        Dim sourceFile As String = Me.GetSourcePath(System.IO.Path.GetDirectoryName(pathValue) & "\" & System.IO.Path.GetFileNameWithoutExtension(pathValue))
        Dim importFile As String = importDir & "\" & System.IO.Path.GetFileNameWithoutExtension(pathValue)
        ' When PathCheck is True nothing is copied, but the returned path still points into
        ' importDir.
        If pathCheck = False Then
            ' Only companions that exist are copied, so a missing .PXAS stays missing; files
            ' already at the target are overwritten.
            For Each extension As String In {".PXA", ".PXAB", ".PXAS", ".jpg"}
                If My.Computer.FileSystem.FileExists(sourceFile & extension) Then
                    My.Computer.FileSystem.CopyFile(sourceFile & extension, importFile & extension, True)
                End If
            Next
        End If
        ' The result ends in .PXA whatever the value's extension: 1F.PXA with import folder D\A
        ' gives D\A\1F.PXA.
        Return importFile & ".PXA"
    End Function

End Class
