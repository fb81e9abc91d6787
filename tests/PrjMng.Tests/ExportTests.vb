''' <summary>
''' Export through FormExport (job 14) and import through FormImport (job 15).
''' </summary>
Public Class ExportTests

    ''' <summary>
    ''' Shared by every test; tests that need an empty folder delete it first.
    ''' </summary>
    Private Shared ReadOnly OutDir As String = Path.Combine(Path.GetTempPath(), "PrjMngExport")

    ''' <summary>
    ''' The export window's steps come first in the answer list, followed by the given answers, in
    ''' the order passed, for the dialogs that come after it.
    ''' </summary>
    Private Shared Sub ExportFrom(ByVal form As FormPorjectList, ByVal steps As Action(Of FormExport), ParamArray more() As Action(Of Form))
        Dim answers As New List(Of Action(Of Form)) From {Drive(steps)}
        answers.AddRange(more)
        WithDialogs(Sub() Click(form, "BtnExport"), answers.ToArray())
    End Sub

    ''' <summary>
    ''' A project with a data file for its first floor only, at PfeDataDir\name\1F.PXA.
    ''' </summary>
    Private Shared Function Project(ByVal name As String, Optional ByVal classfy As String = "") As Project
        Dim result As Project = NewProject(name, classfy)
        result.FloorList(0).PathValue = WriteDataFile(Path.Combine(PfeDataDir, name, "1F.PXA"))
        Return result
    End Function

    <Fact>
    Public Sub ExportWritesTheListAndCopiesTheFilesBesideIt()
        Fresh()
        ' The folder is removed so the export finds no existing data there and shows no
        ' folder-in-use warning.
        If Directory.Exists(OutDir) Then Directory.Delete(OutDir, True)
        Dim a As Project = Project("A", "X")
        ' The .jpg companion of 1F is removed so the tree marks it missing and the export has
        ' nothing to copy for it.
        File.Delete(Path.Combine(PfeDataDir, "A", "1F.jpg"))
        ProjectIO.SaveProject(New ProjectCollection From {a})
        Dim form As FormPorjectList = ShowList()
        Dim xml As String = Path.Combine(OutDir, "out.xml")
        ExportFrom(form,
                   Sub(export)
                       Dim tree As TreeView = Find(Of TreeView)(export, "TreeViewProject")
                       ' Every project is checked when the window opens.
                       Assert.True(tree.Nodes(0).Checked)
                       ' A missing companion is marked.
                       Dim files As TreeNodeCollection = tree.Nodes(0).Nodes(0).Nodes
                       ' files(3) stands for the deleted 1F.jpg and is marked; files(0), the .PXA,
                       ' is present and black.
                       Assert.Equal(Drawing.Color.LightPink, files(3).ForeColor)
                       Assert.Equal(Drawing.Color.Black, files(0).ForeColor)
                       ' Every level is drawn: the nodes have no font of their own.
                       tree.ExpandAll()
                       ' Refresh makes the owner-drawn text of every expanded level paint while
                       ' the test runs.
                       tree.Refresh()
                       Find(Of TextBox)(export, "TextExportPath").Text = xml
                       ' CheckBox2 puts the classification into the file, so the export keeps X;
                       ' the filtered test leaves it off and gets an empty one.
                       Find(Of CheckBox)(export, "CheckBox2").Checked = True
                       Click(export, "BtnExport")
                   End Sub,
                   Reply("プロジェクトのエクスポート", DialogResult.Yes),
                   Reply("プロジェクトのエクスポート", DialogResult.OK))
        form.Close()
        Dim exported As Project = ProjectIO.LoadProject(xml).Single()
        Assert.Equal("X", exported.ClassfyName)
        ' Paths are stored relative to the XML's folder, with a backslash.
        Assert.Equal("A\1F.PXA", exported.FloorList(0).PathValue)
        ' The second floor had no file and stays empty.
        Assert.Equal("", exported.FloorList(1).PathValue)
        ' The files present are copied into a folder named after the project, beside the XML.
        For Each extension As String In {".PXA", ".PXAB", ".PXAS"}
            Assert.True(File.Exists(Path.Combine(OutDir, "A", "1F" & extension)), extension)
        Next
        ' The missing .jpg is not created by the export.
        Assert.False(File.Exists(Path.Combine(OutDir, "A", "1F.jpg")))
    End Sub

    <Fact>
    Public Sub ExportTakesTheCheckedProjectsOfTheFilteredTree()
        Fresh()
        If Directory.Exists(OutDir) Then Directory.Delete(OutDir, True)
        ' Four projects: a closed one, B under classification Y, and C and D under X.
        Dim closed As Project = Project("閉", "X")
        closed.Closed = True
        ProjectIO.SaveProject(New ProjectCollection From {closed, Project("B", "Y"), Project("C", "X"), Project("D", "X")})
        Dim form As FormPorjectList = ShowList()
        Dim xml As String = Path.Combine(OutDir, "out.xml")
        ExportFrom(form,
                   Sub(export)
                       Dim tree As TreeView = Find(Of TreeView)(export, "TreeViewProject")
                       ' With CheckBox1 on and the second ComboBox1 entry chosen, only C and D
                       ' remain: the closed project and B are filtered out.
                       Find(Of CheckBox)(export, "CheckBox1").Checked = True
                       Find(Of ComboBox)(export, "ComboBox1").SelectedIndex = 1
                       Assert.Equal({"C", "D"}, tree.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text))
                       ' C is unchecked, leaving D as the only checked project.
                       tree.Nodes(0).Checked = False
                       ' Floor nodes cannot be checked.
                       tree.Nodes(1).Nodes(0).Checked = True
                       ' BeforeCheck cancels the check on the floor node.
                       Assert.False(tree.Nodes(1).Nodes(0).Checked)
                       Find(Of TextBox)(export, "TextExportPath").Text = xml
                       Click(export, "BtnExport")
                   End Sub,
                   Reply("プロジェクトのエクスポート", DialogResult.Yes),
                   Reply("プロジェクトのエクスポート", DialogResult.OK))
        form.Close()
        Dim exported As Project = ProjectIO.LoadProject(xml).Single()
        ' Only the checked project of the filtered tree is written.
        Assert.Equal("D", exported.ProjectName)
        ' Without 分類を出力する the classification is left out.
        Assert.Equal("", exported.ClassfyName)
        ' The unchecked C has none of its files copied.
        Assert.False(Directory.Exists(Path.Combine(OutDir, "C")))
    End Sub

    <Fact>
    Public Sub ExportNeedsAFileAndWarnsOfAFolderInUse()
        Fresh()
        Directory.CreateDirectory(OutDir)
        ' A file left in the output folder is the data that raises the warning.
        File.WriteAllText(Path.Combine(OutDir, "old.txt"), "")
        ProjectIO.SaveProject(New ProjectCollection From {Project("A")})
        Dim form As FormPorjectList = ShowList()
        Dim xml As String = Path.Combine(OutDir, "out.xml")
        ' The XML must not exist beforehand, so its absence at the end shows nothing was written.
        File.Delete(xml)
        ExportFrom(form,
                   Sub(export)
                       Find(Of TextBox)(export, "TextExportPath").Text = ""
                       ' With no path the export stops at a message.
                       Click(export, "BtnExport")
                       Find(Of TextBox)(export, "TextExportPath").Text = xml
                       ' With a path into the non-empty folder the warning appears, and No
                       ' abandons the export.
                       Click(export, "BtnExport")
                       Click(export, "BtnClose")
                   End Sub,
                   Sub(message)
                       Assert.Equal("エクスポート先が指定されていません。", MessageText(message))
                       message.DialogResult = DialogResult.OK
                   End Sub,
                   Sub(warning)
                       Assert.StartsWith("エクスポート先のフォルダにデータが存在します。", MessageText(warning))
                       warning.DialogResult = DialogResult.No
                   End Sub)
        form.Close()
        Assert.False(File.Exists(xml))
    End Sub

    <Fact>
    Public Sub ImportCopiesTheFilesAndAddsTheNewProjects()
        Fresh()
        If Directory.Exists(OutDir) Then Directory.Delete(OutDir, True)
        Dim a As Project = Project("A")
        a.CrudeList(0).PathValue = WriteDataFile(Path.Combine(PfeDataDir, "A", "雑工事.PXA"))
        ' A's 1F.PXAS is removed before the export, so the exported set has no .PXAS for 1F.
        File.Delete(Path.Combine(PfeDataDir, "A", "1F.PXAS"))
        Dim xml As String = Path.Combine(OutDir, "out.xml")
        ' Both A and B are exported.
        ProjectIO.SaveProject(New ProjectCollection From {a, Project("B")})
        Dim form As FormPorjectList = ShowList()
        ExportFrom(form,
                   Sub(export)
                       Find(Of TextBox)(export, "TextExportPath").Text = xml
                       Click(export, "BtnExport")
                   End Sub,
                   Reply("プロジェクトのエクスポート", DialogResult.Yes),
                   Reply("プロジェクトのエクスポート", DialogResult.OK))
        form.Close()
        ' After Fresh only B is saved, so in the import A is new and B is a duplicate.
        Fresh()
        ProjectIO.SaveProject(New ProjectCollection From {NewProject("B")})
        form = ShowList()
        WithDialogs(Sub() Click(form, "BtnImport"),
                    Drive(Of FormImport)(
                        Sub(import)
                            ' Setting the path alone loads the file and fills the tree.
                            Find(Of TextBox)(import, "TextImportPath").Text = xml
                            Dim tree As TreeView = Find(Of TreeView)(import, "TreeViewProject")
                            ' Both exported projects are shown in file order, the duplicate
                            ' included.
                            Assert.Equal({"A", "B"}, tree.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text))
                            Dim files As TreeNodeCollection = tree.Nodes(0).Nodes(0).Nodes
                            Assert.Equal(Drawing.Color.Black, files(1).ForeColor)
                            ' files(1), the .PXAB, is present; files(2), the .PXAS, was never
                            ' exported and is marked.
                            Assert.Equal(Drawing.Color.LightPink, files(2).ForeColor)
                            Click(import, "BtnImport")
                        End Sub),
                    Reply("プロジェクトのインポート", DialogResult.Yes),
                    Sub(done)
                        ' The completion message names B as already registered and not imported.
                        Assert.Contains("既に登録されているため、インポートしませんでした : B", MessageText(done))
                        done.DialogResult = DialogResult.OK
                    End Sub)
        ' A is appended after the existing B.
        Assert.Equal({"B", "A"}, ListRows(form))
        form.Close()
        Dim imported As Project = ProjectIO.LoadProject()(1)
        ' The copy lies in A's own folder under the data folder; backslashes are made slashes to
        ' match the Path.Combine expectation.
        Assert.Equal(Path.Combine(PfeDataDir, "A", "1F.PXA"), imported.FloorList(0).PathValue.Replace("\", "/"))
        ' An empty path stays empty after import.
        Assert.Equal("", imported.FloorList(1).PathValue)
        For Each name As String In {"1F.PXA", "1F.PXAB", "1F.jpg", "雑工事.PXA", "雑工事.PXAS"}
            Assert.True(File.Exists(Path.Combine(PfeDataDir, "A", name)), name)
        Next
        ' The .PXAS that was missing from the export stays missing.
        Assert.False(File.Exists(Path.Combine(PfeDataDir, "A", "1F.PXAS")))
        ' The skipped B gets no data folder.
        Assert.False(Directory.Exists(Path.Combine(PfeDataDir, "B")))
    End Sub

    <Fact>
    Public Sub ImportNeedsAFileAndACheckAndCloseAddsNothing()
        Fresh()
        If Directory.Exists(OutDir) Then Directory.Delete(OutDir, True)
        ' The export file is written directly through SaveProject's path overload, without the
        ' export window.
        ProjectIO.SaveProject(New ProjectCollection From {Project("A")}, Path.Combine(OutDir, "out.xml"))
        ProjectIO.SaveProject(New ProjectCollection From {NewProject("B")})
        Dim form As FormPorjectList = ShowList()
        WithDialogs(Sub() Click(form, "BtnImport"),
                    Drive(Of FormImport)(
                        Sub(import)
                            Dim path As TextBox = Find(Of TextBox)(import, "TextImportPath")
                            Assert.Equal("", path.Text)
                            ' With no file there is no checked project, so Import is disabled.
                            Assert.False(Find(Of Button)(import, "BtnImport").Enabled)
                            path.Text = IO.Path.Combine(OutDir, "out.xml")
                            ' Loading the file checks every project, which enables Import.
                            Assert.True(Find(Of Button)(import, "BtnImport").Enabled)
                            Click(import, "BtnAllDeselect")
                            ' With nothing checked, Import is disabled again.
                            Assert.False(Find(Of Button)(import, "BtnImport").Enabled)
                            Click(import, "BtnAllSelect")
                            Click(import, "BtnClose")
                        End Sub))
        ' Closing adds nothing, either to the window's list or to the saved list.
        Assert.Equal({"B"}, ListRows(form))
        form.Close()
        Assert.Equal({"B"}, ProjectIO.LoadProject().Select(Function(p) p.ProjectName))
    End Sub

End Class
