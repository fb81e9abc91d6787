''' <summary>
''' Lets the user pick projects from a ProjectCollection and export them to an XML file, along with
''' each data item's .PXA, .PXAB, .PXAS and .jpg files. The files are copied into a subfolder named
''' after the project, beside the XML file. The constructor gathers distinct classification names,
''' and Load fills the filter combo with them and calls DispProject, which rebuilds the tree of
''' projects, data items and file nodes under the current filters. BtnExport_Click validates and
''' confirms, then calls ExportProject. ExportProject maps each checked top-level node back to its
''' project by position, rewrites data paths through ExportChildNode and saves the result. The last
''' export path is kept in the registry and filled in again on every redisplay.
''' </summary>
Public Class FormExport
    ''' <summary>
    ''' Holds the "Path" value: DispProject reads it to prefill the export path, and ExportProject
    ''' writes it after saving.
    ''' </summary>
    Friend Shared ReadOnly RegistryKeyExport As String = "HKEY_CURRENT_USER\Software\Evdera\ひらいだしくん Manager\Export"      'レジストリのキー値（エクスポート）

    ''' <summary>
    ''' Source of the tree; ExportProject rewrites paths only on DeepCopy results, not on these
    ''' projects.
    ''' </summary>
    Private MySrcProjectCollection As ProjectCollection     'プロジェクトコレクション（入力）
    ''' <summary>
    ''' Replaced by an empty collection on each ExportProject call and filled only with the checked
    ''' projects before saving.
    ''' </summary>
    Private MyDstProjectCollection As ProjectCollection     'プロジェクトコレクション（出力）
    ''' <summary>
    ''' Distinct non-empty ClassfyName values in order of first appearance; Load turns them into the
    ''' filter combo items after a blank entry.
    ''' </summary>
    Private MyClassfyCollection As ClassfyCollection        'プロジェクト分類コレクション（入力）

    Sub New(ByVal myCollection As ProjectCollection)

        Me.MySrcProjectCollection = myCollection                    'プロジェクトコレクション（入力）
        Me.MyClassfyCollection = New ClassfyCollection()            'プロジェクト分類コレクション（入力）

        '分類コレクションの格納（重複を除く）
        For Each myProject As Project In Me.MySrcProjectCollection
            ' Projects without a classification add no entry, so they stay visible only while the
            ' filter is blank.
            If String.IsNullOrEmpty(myProject.ClassfyName) Then Continue For
            ' IndexOf removes duplicates, e.g. classifications A, B, A yield A, B.
            If Me.MyClassfyCollection.IndexOf(myProject.ClassfyName) >= 0 Then Continue For
            Me.MyClassfyCollection.Add(myProject.ClassfyName)
        Next

        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()

    End Sub

    '------------------------------------------------------------
    ' フォームロード時
    '------------------------------------------------------------
    Private Sub FormExport_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        'ウィンドウの位置復元
        Call CommonGui.SetWindowLocation(Me)

        'プロジェクトの初期化
        Call InitProject()

        ' The blank item at index 0 means no filter: DispProject and ExportProject filter only
        ' when SelectedIndex >= 1, so index 0 and no selection (-1) both show every project.
        ComboBox1.Items.Clear
        ComboBox1.Items.Add("")
        
        '分類コンボボックスの格納
        For Each myClassfy As String In Me.MyClassfyCollection
            ComboBox1.Items.Add(myClassfy)
        Next

        'プロジェクトのツリー表示
        Call DispProject()
    End Sub

    '------------------------------------------------------------
    ' すべて選択
    '------------------------------------------------------------
    Private Sub BtnAllSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAllSelect.Click
        ' SetChecked also walks child nodes, but BeforeCheck cancels checks below level 0, so only
        ' project nodes change; each change raises AfterCheck, which updates the buttons.
        Call SetChecked(Me.TreeViewProject.Nodes, True)
    End Sub

    '------------------------------------------------------------
    ' 全て解除
    '------------------------------------------------------------
    Private Sub BtnAllDeselect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAllDeselect.Click
        Call SetChecked(Me.TreeViewProject.Nodes, False)
    End Sub

    '------------------------------------------------------------
    ' エクスポートファイルを指定
    '------------------------------------------------------------
    Private Sub BtnExportPath_Click(sender As System.Object, e As System.EventArgs) Handles BtnExportPath.Click
        ' A cancelled dialog returns an empty string, which leaves both the path and the folder
        ' label as they were.
        Dim filePath As String = SelectExportPath(Me.TextExportPath.Text)
        If Not String.IsNullOrEmpty(filePath) Then
            Me.TextExportPath.Text = filePath
            Me.LabelExportFolder.Text = System.IO.Path.GetDirectoryName(filePath)
        End If
    End Sub

    '------------------------------------------------------------
    ' エクスポートフォルダを指定
    '------------------------------------------------------------
    Private Sub BtnExportDir_Click(sender As System.Object, e As System.EventArgs)
        ' A cancelled dialog returns an empty string and keeps the current label.
        Dim folderName As String = SelectExportFolder(Me.LabelExportFolder.Text)
        If Not String.IsNullOrEmpty(folderName) Then
            Me.LabelExportFolder.Text = folderName
        End If
    End Sub

    '------------------------------------------------------------
    ' エクスポート開始
    '------------------------------------------------------------
    Private Sub BtnExport_Click(sender As System.Object, e As System.EventArgs) Handles BtnExport.Click
        Dim message(0) As String

        ' First guard: without a target file there is nowhere to save the XML.
        If String.IsNullOrEmpty(Me.TextExportPath.Text) Then
            message(0) = "エクスポート先が指定されていません。"
            Call MessageDialog.Show( _
                                    message _
                                    , "プロジェクトのエクスポート" _
                                    , MessageBoxButtons.OK _
                                    , MessageBoxIcon.Exclamation _
                                    , MessageBoxDefaultButton.Button1 _
                                    )
            Exit Sub
        End If

        ' The label is empty when the path has no directory part or holds invalid characters, e.g.
        ' "out.xml" or "C:\" give no folder, so there would be no place to copy data files.
        If String.IsNullOrEmpty(Me.LabelExportFolder.Text) Then
            message(0) = "エクスポート先の指定が正しくありません。"
            Call MessageDialog.Show( _
                                    message _
                                    , "プロジェクトのエクスポート" _
                                    , MessageBoxButtons.OK _
                                    , MessageBoxIcon.Exclamation _
                                    , MessageBoxDefaultButton.Button1 _
                                    )
            Exit Sub
        End If

        ' A missing folder counts as empty and gets only a plain confirmation; any existing entry,
        ' or an error while listing, brings the overwrite warning. Both questions default to No
        ' (Button2).
        If IsEmptyDirectory(Me.LabelExportFolder.Text) = True Then
            ReDim message(1)
            message(0) = "指定されたプロジェクトのエクスポートを行います。"
            message(1) = "よろしいですか？"
            Select Case MessageDialog.Show( _
                                            message _
                                            , "プロジェクトのエクスポート" _
                                            , MessageBoxButtons.YesNo _
                                            , MessageBoxIcon.Question _
                                            , MessageBoxDefaultButton.Button2 _
                                            )
                Case Windows.Forms.DialogResult.Yes

                Case Windows.Forms.DialogResult.No
                    Exit Sub
            End Select
        Else
            ReDim message(1)
            message(0) = "エクスポート先のフォルダにデータが存在します。"
            message(1) = "以前のデータは失われる可能性がありますが、実行しますか？"
            Select Case MessageDialog.Show( _
                                            message _
                                            , "プロジェクトのエクスポート" _
                                            , MessageBoxButtons.YesNo _
                                            , MessageBoxIcon.Exclamation _
                                            , MessageBoxDefaultButton.Button2 _
                                            )
                Case Windows.Forms.DialogResult.Yes

                Case Windows.Forms.DialogResult.No
                    Exit Sub
            End Select
        End If

        ' Exceptions from copying or saving leave this handler, so the completion message and the
        ' OK result come only after ExportProject returns normally.
        Call ExportProject()

        ReDim message(0)
        message(0) = "指定されたプロジェクトのエクスポートが完了しました。"
        Call MessageDialog.Show( _
                                message _
                                , "プロジェクトのエクスポート" _
                                , MessageBoxButtons.OK _
                                , MessageBoxIcon.Information _
                                , MessageBoxDefaultButton.Button1 _
                                )
        ' OK tells the caller the export finished; BtnClose_Click returns Cancel instead.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    '------------------------------------------------------------
    ' 閉じる
    '------------------------------------------------------------
    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClose.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    '------------------------------------------------------------
    ' エクスポート先変更
    '------------------------------------------------------------
    Private Sub TextExportPath_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextExportPath.TextChanged
        ' A path with a character not allowed in paths shows no folder either: on .NET
        ' Framework, GetDirectoryName throws ArgumentException for it.
        If String.IsNullOrEmpty(Me.TextExportPath.Text) OrElse Me.TextExportPath.Text.IndexOfAny(System.IO.Path.GetInvalidPathChars()) >= 0 Then
            ' An empty label makes BtnExport_Click refuse the export.
            Me.LabelExportFolder.Text = ""
            Exit Sub
        End If

        ' E.g. "C:\out\list.xml" gives "C:\out", the folder ExportChildNode copies project
        ' subfolders into.
        Me.LabelExportFolder.Text = System.IO.Path.GetDirectoryName(Me.TextExportPath.Text)
    End Sub

    '------------------------------------------------------------
    ' チェックマーク設定による選択開始
    '------------------------------------------------------------
    Private Sub TreeViewProject_BeforeCheck(sender As System.Object, e As System.Windows.Forms.TreeViewCancelEventArgs) Handles TreeViewProject.BeforeCheck
        ' Level 0 nodes are projects; data nodes (level 1) and file nodes (level 2) are display
        ' only. Setting Checked in code raises this event too, so SetChecked cannot check them
        ' either.
        e.Cancel = (e.Node.Level > 0)
    End Sub

    '------------------------------------------------------------
    ' チェックマーク設定による選択変更後
    '------------------------------------------------------------
    Private Sub TreeViewProject_AfterCheck(sender As System.Object, e As System.Windows.Forms.TreeViewEventArgs) Handles TreeViewProject.AfterCheck
        ' ExistChecked looks only at top-level nodes, the only checkable ones: select all is
        ' enabled while some project is unchecked, and deselect while some project is checked.
        Me.BtnAllSelect.Enabled = ExistChecked(Me.TreeViewProject.Nodes, False)
        Me.BtnAllDeselect.Enabled = ExistChecked(Me.TreeViewProject.Nodes, True)
        ' Export needs at least one checked project, the same condition as deselect.
        Me.BtnExport.Enabled = Me.BtnAllDeselect.Enabled
    End Sub

    '------------------------------------------------------------
    ' ノードの描画
    '------------------------------------------------------------
    Private Sub TreeViewProject_DrawNode(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawTreeNodeEventArgs) Handles TreeViewProject.DrawNode
        ' Zero-sized bounds have nothing to draw into.
        If e.Bounds.Width = 0 Then Exit Sub
        If e.Bounds.Height = 0 Then Exit Sub

        Dim treeView As System.Windows.Forms.TreeView = CType(sender, TreeView)
        ' Icons are 13x13, placed one indent width to the left of the text (X + 7 - Indent) and 3
        ' pixels down. Project nodes (level 0) get none, data nodes from FloorList and CrudeList
        ' alike get ImageFloor, and file nodes get ImageFile.
        Select Case e.Node.Level
            Case 1
                Dim imagePrj As Bitmap = My.Resources.ImageFloor
                Dim imageBound As New Rectangle _
                    (e.Bounds.X + 7 - treeView.Indent, e.Bounds.Y + 3, 13, 13)
                e.Graphics.DrawImage(imagePrj, imageBound)
            Case 2
                Dim imageFile As Bitmap = My.Resources.ImageFile
                Dim imageBound As New Rectangle _
                    (e.Bounds.X + 7 - treeView.Indent, e.Bounds.Y + 3, 13, 13)
                e.Graphics.DrawImage(imageFile, imageBound)
        End Select

        ' Drawing with the node's ForeColor keeps the black or light pink file state set by
        ' DispChildNode; a node without its own font uses the tree's font.
        TextRenderer.DrawText _
            (e.Graphics _
             , e.Node.Text _
             , If(e.Node.NodeFont, treeView.Font) _
             , New Point(e.Bounds.X, e.Bounds.Y + 1) _
             , e.Node.ForeColor _
        )
    End Sub

    '------------------------------------------------------------
    ' プロジェクトの初期化
    '------------------------------------------------------------
    Private Sub InitProject()
    End Sub

    '------------------------------------------------------------
    ' プロジェクトのツリー表示
    '------------------------------------------------------------
    Private Sub DispProject()
        Dim dispFolder As TreeNode
        Me.TreeViewProject.Nodes.Clear()
        ' These filters must stay identical to those in ExportProject, which finds a project by
        ' its node index among the projects shown here.
        For Each myProject As Project In Me.MySrcProjectCollection
            '完了分を表示しない
            If (Me.CheckBox1.Checked = True) AndAlso (myProject.Closed = True) Then
                Continue For
            End If

            '分類フィールターの選択
            If (Me.ComboBox1.SelectedIndex >= 1) Then
                ' This is a string comparison against the selected item. Classification names are the
                ' only content of the other items.
                If myProject.ClassfyName <> Me.ComboBox1.Items(Me.ComboBox1.SelectedIndex) Then
                    Continue For
                End If
            End If

            ' Children come in a fixed order: one node per Floor, then one per Crude, each with
            ' file nodes from DispChildNode.
            dispFolder = New TreeNode(myProject.ProjectName)
            For Each myFloor As Floor In myProject.FloorList
                dispFolder.Nodes.Add(Me.DispChildNode(myFloor.DataName, myFloor.PathCheck, myFloor.PathValue))
            Next
            For Each myCrude As Crude In myProject.CrudeList
                dispFolder.Nodes.Add(Me.DispChildNode(myCrude.DataName, myCrude.PathCheck, myCrude.PathValue))
            Next
            Me.TreeViewProject.Nodes.Add(dispFolder)
        Next
        ' Every redisplay (load, checkbox or combo change) checks all projects again, dropping
        ' earlier choices. It then reloads the export path from the registry, replacing any typed
        ' path; a missing value gives Nothing, which shows as empty text and clears the folder
        ' label through TextChanged.
        Me.SetChecked(Me.TreeViewProject.Nodes, True)

        '登録してある場所を入力する
        Me.TextExportPath.Text = DirectCast(Microsoft.Win32.Registry.GetValue(Me.RegistryKeyExport, "Path", Nothing), String)
    End Sub

    ''' <summary>
    ''' Returns a node named dataName. It gets four file children only when pathValue is non-empty
    ''' and pathCheck is False; otherwise it has none. It is Shared, so it uses no form state.
    ''' </summary>
    Friend Shared Function DispChildNode(ByVal dataName As String, ByVal pathCheck As Boolean, ByVal pathValue As String) As TreeNode
        Dim pathNode As New TreeNode(dataName)
        If String.IsNullOrEmpty(pathValue) Then
            Return pathNode
        End If
        If pathCheck = True Then
            Return pathNode
        End If

        ' Path functions can throw for malformed paths; the Catch only rethrows, so DispProject
        ' and its callers receive the exception.
        Try
            'PXA/PXAS/jpegファイル
            Dim exportFilePath As String = System.IO.Path.GetDirectoryName(pathValue) & "\" & System.IO.Path.GetFileNameWithoutExtension(pathValue)
            ' E.g. pathValue "C:\d\f1.PXA" gives the base "C:\d\f1", then nodes for .PXA, .PXAB,
            ' .PXAS and .jpg; the extension of pathValue itself is dropped.
            Dim exportNode As TreeNode
            exportNode = New TreeNode(exportFilePath & ".PXA")
            ' Existing files show black and missing ones light pink; DrawNode paints with this
            ' color.
            exportNode.ForeColor = If(My.Computer.FileSystem.FileExists(exportFilePath & ".PXA"), Color.Black, Color.LightPink)
            pathNode.Nodes.Add(exportNode)
            exportNode = New TreeNode(exportFilePath & ".PXAB")
            exportNode.ForeColor = If(My.Computer.FileSystem.FileExists(exportFilePath & ".PXAB"), Color.Black, Color.LightPink)
            pathNode.Nodes.Add(exportNode)
            exportNode = New TreeNode(exportFilePath & ".PXAS")
            exportNode.ForeColor = If(My.Computer.FileSystem.FileExists(exportFilePath & ".PXAS"), Color.Black, Color.LightPink)
            pathNode.Nodes.Add(exportNode)
            exportNode = New TreeNode(exportFilePath & ".jpg")
            exportNode.ForeColor = If(My.Computer.FileSystem.FileExists(exportFilePath & ".jpg"), Color.Black, Color.LightPink)
            pathNode.Nodes.Add(exportNode)
        Catch ex As Exception
            '異常発生時は終了
            Throw
        End Try
        Return pathNode
    End Function

    '------------------------------------------------------------
    ' プロジェクトのエクスポート
    '------------------------------------------------------------
    Private Sub ExportProject()
        ' Counts only projects that pass the display filters, so it matches the node index
        ' DispProject gave each project.
        Dim currentIndex As Integer
        Dim dstProject As Project

        '新しいプロジェクトマネージャを生成
        Me.MyDstProjectCollection = New ProjectCollection()
        ' The wait cursor is reset only at the end, so an exception partway leaves it to the
        ' caller.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        'プロジェクトのエクスポート
        For Each folderNode As TreeNode In Me.TreeViewProject.Nodes
            ' Each checked node rescans the whole source collection, so the work grows with
            ' checked nodes times projects.
            If folderNode.Checked = False Then Continue For

            'チェックされたプロジェクトをエクスポート
            currentIndex = 0
            ' E.g. with completed projects hidden and projects A (closed), B, C: A is skipped
            ' without counting, B gets index 0 and C index 1, so a checked second node exports C.
            For Each myProject As Project In Me.MySrcProjectCollection
                '完了分を表示しない
                If (Me.CheckBox1.Checked = True) AndAlso (myProject.Closed = True) Then
                    Continue For
                End If

                '分類フィールターの選択
                If (Me.ComboBox1.SelectedIndex >= 1) Then
                    If myProject.ClassfyName <> Me.ComboBox1.Items(Me.ComboBox1.SelectedIndex) Then
                        Continue For
                    End If
                End If

                ' A match on position alone; the project name is not compared.
                If folderNode.Index = currentIndex Then
                    dstProject = myProject.DeepCopy
                    For Each myFloor As Floor In dstProject.FloorList
                        ' Data paths become relative, "ProjectName\name.PXA", after the files are
                        ' copied beside the XML file.
                        myFloor.PathValue = Me.ExportChildNode(dstProject.ProjectName, myFloor.PathCheck, myFloor.PathValue)
                    Next
                    For Each myCrude As Crude In dstProject.CrudeList
                        myCrude.PathValue = Me.ExportChildNode(dstProject.ProjectName, myCrude.PathCheck, myCrude.PathValue)
                    Next

                    '「分類を出力する」がOffの時は分類を除去する
                    If Me.CheckBox2.Checked = False Then
                        ' Only the copy loses its classification.
                        dstProject.ClassfyName = ""
                    End If

                    ' Output order follows the tree order of the checked nodes.
                    Me.MyDstProjectCollection.Add(dstProject)
                End If
                currentIndex = currentIndex + 1
            Next
        Next

        'xmlの保存
        ProjectIO.SaveProject(Me.MyDstProjectCollection, Me.TextExportPath.Text)

        ' Written only after SaveProject returns, so a failed save keeps the previous path for the
        ' next display.
        Microsoft.Win32.Registry.SetValue(Me.RegistryKeyExport, "Path", Me.TextExportPath.Text)

        System.Threading.Thread.Sleep(1500)     '1.5秒間（xml書込み処理の終了待ち）
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Copies a data item's four possible files into the project subfolder next to the export file
    ''' and returns the new relative path to store in the exported project.
    ''' </summary>
    Private Function ExportChildNode(ByVal folderName As String, ByVal pathCheck As Boolean, ByVal pathValue As String) As String
        ' An empty path stays empty in the exported project and copies nothing.
        If String.IsNullOrEmpty(pathValue) Then
            '空の場合は除く
            Return Nothing
        End If

        'ファイルのコピー
        Dim sourceFile As String = System.IO.Path.GetDirectoryName(pathValue) & "\" & System.IO.Path.GetFileNameWithoutExtension(pathValue)
        ' E.g. project "P1" and pathValue "C:\d\f1.PXA" give sourceFile "C:\d\f1" and exportFile
        ' "P1\f1".
        Dim exportFile As String = folderName & "\" & System.IO.Path.GetFileNameWithoutExtension(pathValue)
        Try
            ' Nothing is copied when pathCheck is True or when the source base already equals the
            ' relative target, as for a path already in "P1\f1" form. The relative path is
            ' returned either way.
            If pathCheck = False AndAlso sourceFile.Equals(exportFile) = False Then
                'PXA/PXAS/jpegファイル
                If My.Computer.FileSystem.FileExists(sourceFile & ".PXA") Then
                    ' E.g. with export file "C:\out\list.xml" the target is "C:\out\P1\f1.PXA".
                    ' True overwrites an existing file, and extensions missing at the source are
                    ' simply not copied.
                    My.Computer.FileSystem.CopyFile(sourceFile & ".PXA", System.IO.Path.GetDirectoryName(Me.TextExportPath.Text) & "\" & exportFile & ".PXA", True)
                End If
                If My.Computer.FileSystem.FileExists(sourceFile & ".PXAB") Then
                    My.Computer.FileSystem.CopyFile(sourceFile & ".PXAB", System.IO.Path.GetDirectoryName(Me.TextExportPath.Text) & "\" & exportFile & ".PXAB", True)
                End If
                If My.Computer.FileSystem.FileExists(sourceFile & ".PXAS") Then
                    My.Computer.FileSystem.CopyFile(sourceFile & ".PXAS", System.IO.Path.GetDirectoryName(Me.TextExportPath.Text) & "\" & exportFile & ".PXAS", True)
                End If
                If My.Computer.FileSystem.FileExists(sourceFile & ".jpg") Then
                    My.Computer.FileSystem.CopyFile(sourceFile & ".jpg", System.IO.Path.GetDirectoryName(Me.TextExportPath.Text) & "\" & exportFile & ".jpg", True)
                End If
            End If
        Catch ex As Exception
            Throw
        End Try

        ' Always ends in .PXA, whatever the original extension or whichever files existed.
        Return exportFile & ".PXA"
    End Function

    '------------------------------------------------------------
    ' メニューにチェックマークを設定
    '------------------------------------------------------------
    Friend Shared Sub SetChecked(treeNodes As System.Windows.Forms.TreeNodeCollection, nodeChecked As Boolean)
        ' Depth-first over the whole subtree; BeforeCheck decides which of these assignments take
        ' effect.
        For Each eachNode As TreeNode In treeNodes
            eachNode.Checked = nodeChecked
            Call SetChecked(eachNode.Nodes, nodeChecked)
        Next
    End Sub

    '------------------------------------------------------------
    ' メニューにチェックマークの設定を確認
    '------------------------------------------------------------
    Friend Shared Function ExistChecked(treeNodes As System.Windows.Forms.TreeNodeCollection, nodeChecked As Boolean) As Boolean
        ' Checks one level only, with no recursion into children.
        For Each eachNode As TreeNode In treeNodes
            If eachNode.Checked = nodeChecked Then Return True
        Next
        Return False
    End Function

    '------------------------------------------------------------
    ' エクスポート先のファイルを指定
    '------------------------------------------------------------
    Private Function SelectExportPath(ByVal defaultPath As String) As String
        Dim ofDialog As New OpenFileDialog()

        ' As in TextExportPath_TextChanged, a path with characters not allowed in paths presets nothing.
        If String.IsNullOrEmpty(defaultPath) OrElse defaultPath.IndexOfAny(System.IO.Path.GetInvalidPathChars()) >= 0 Then
            ' As with the folder label, an empty or malformed path presets nothing.
            ofDialog.FileName = String.Empty
            ofDialog.InitialDirectory = String.Empty                                '初期表示するディレクトリ
        Else
            ofDialog.FileName = System.IO.Path.GetFileName(defaultPath)             '初期表示するでファイル名
            ofDialog.InitialDirectory = System.IO.Path.GetDirectoryName(defaultPath)  '初期表示するディレクトリ
        End If

        ofDialog.Filter = "XMLファイル(*.XML)|*.xml|すべてのファイル(*.*)|*.*"  'ファイル（*.*）のフィルタ
        ofDialog.FilterIndex = 1                                                '初期表示されているフィルタ
        ofDialog.Title = "エクスポート先のファイルを指定してください"            'ダイアログのタイトル
        ofDialog.RestoreDirectory = True                                        'ダイアログを閉じる前にカレントディレクトリを復元するかどうか（ディレクトリは変更しない）
        ' Both checks are off so that a new XML file name can be typed.
        ofDialog.CheckFileExists = False                                        '既存のファイル名しか指定できない設定にするか
        ofDialog.CheckPathExists = False                                        '既存のパスしか指定できない設定にするか

        ' Cancel returns an empty string, which callers read as no change.
        If ofDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Return ofDialog.FileName
        End If
        Return String.Empty
    End Function

    '------------------------------------------------------------
    ' エクスポートフォルダを指定
    '------------------------------------------------------------
    Private Function SelectExportFolder(ByVal defaultDir As String)
        Dim fbDialog As New FolderBrowserDialog()

        fbDialog.Description = "エクスポート先のフォルダを指定してください。"   '説明
        fbDialog.RootFolder = Environment.SpecialFolder.Desktop                 'ルートフォルダ（.NET2.0以上必要）
        ' Starts from the folder currently shown in the label.
        fbDialog.SelectedPath = defaultDir                                      '初期選択するディレクトリ
        fbDialog.ShowNewFolderButton = True                                     'フォルダ作成可能

        ' Cancel returns an empty string, which callers read as no change.
        If fbDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Return fbDialog.SelectedPath
        End If
        Return String.Empty
    End Function

    '------------------------------------------------------------
    ' 指定されたディレクトリが空であるかを返す
    '------------------------------------------------------------
    Private Function IsEmptyDirectory(ByVal dir As String) As Boolean
        ' A folder that does not exist yet is treated as empty, so no overwrite warning is shown.
        If Not System.IO.Directory.Exists(dir) Then
            Return True
        End If

        Dim entries As String() = Nothing               '列挙されたファイルシステムエントリを格納するための文字列配列
        Try
            '指定されたディレクトリ内にあるすべてのファイルシステムエントリの
            'フルパスの配列を返す
            entries = System.IO.Directory.GetFileSystemEntries(dir)

            'サブディレクトリ及びファイルの数が 0 個であるか返す
            Return entries.Length = 0
        Catch ex As Exception
            ' A folder that cannot be listed counts as not empty, which leads to the overwrite
            ' warning.
            Return False        '未調査
        End Try
    End Function

    '------------------------------------------------------------
    ' コンボボックスの選択されたら動く処理
    '------------------------------------------------------------
    Private Sub CheckBox1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox1.CheckedChanged
        ' Showing or hiding completed projects rebuilds the tree, which resets checks and the
        ' export path.
        Call DispProject()  'プロジェクトのツリー表示
    End Sub
    Private Sub ComboBox1_SelectedValueChanged(sender As System.Object, e As System.EventArgs) Handles  ComboBox1.SelectedValueChanged
        ' Changing the classification filter rebuilds the tree the same way.
        Call DispProject()  'プロジェクトのツリー表示
    End Sub

End Class
