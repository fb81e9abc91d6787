''' <summary>
''' Copying a project through FormCopy (job 12).
''' </summary>
Public Class CopyTests

    <Fact>
    Public Sub CopyAddsTheProjectWithItsFilesUnderTheNewName()
        Fresh()
        Dim a As Project = NewProject("A")
        ' Project A's first floor and first crude item get data files in A's own folder under the
        ' data directory.
        a.FloorList(0).PathValue = WriteDataFile(Path.Combine(PfeDataDir, "A", "1F.PXA"))
        a.CrudeList(0).PathValue = WriteDataFile(Path.Combine(PfeDataDir, "A", "雑工事.PXA"))
        ' A file of another folder with the same base name is copied under the floor's name.
        a.FloorList(1).PathValue = WriteDataFile(Path.Combine(PfeDataDir, "other", "1F.PXA"), &HA0)
        ProjectIO.SaveProject(New ProjectCollection From {a})
        Dim form As FormPorjectList = ShowList()
        WithDialogs(Sub() Click(form, "BtnCopy"),
            Drive(Of FormCopy)(
                Sub(copy)
                    ' The new name B is typed into the copy window, then Yes confirms.
                    Find(Of TextBox)(copy, "TextData12").Text = "B"
                    Click(copy, "BtnYes")
                End Sub))
        ' The copy is appended after its source.
        Assert.Equal({"A", "B"}, ListRows(form))
        form.Close()
        ' Reading the saved list back shows the copy was written to it as its second project.
        Dim copied As Project = ProjectIO.LoadProject()(1)
        Assert.Equal("B", copied.ProjectName)
        ' The copy keeps the source's other fields, here MotoukeName.
        Assert.Equal("元請A", copied.MotoukeName)
        ' Every companion of both files is copied into B's folder under the same base names.
        For Each name As String In {"1F", "雑工事"}
            For Each extension As String In {".PXA", ".PXAB", ".PXAS", ".jpg"}
                Assert.True(File.Exists(Path.Combine(PfeDataDir, "B", name & extension)), name & extension)
            Next
        Next
        ' Backslashes in the copy's path are made slashes so it matches a Path.Combine result that
        ' uses '/'; the source path, stored as Path.Combine built it, needs no change.
        Assert.Equal(Path.Combine(PfeDataDir, "B", "1F.PXA"), copied.FloorList(0).PathValue.Replace("\", "/"))
        ' The source project still points at its own files.
        Assert.Equal(Path.Combine(PfeDataDir, "A", "1F.PXA"), ProjectIO.LoadProject()(0).FloorList(0).PathValue)
        Assert.Equal(Path.Combine(PfeDataDir, "B", "基礎.PXA"), copied.FloorList(1).PathValue.Replace("\", "/"))
        ' Equal bytes show the new file is a copy of the source, not a freshly made one.
        Assert.Equal(File.ReadAllBytes(Path.Combine(PfeDataDir, "A", "1F.PXA")), File.ReadAllBytes(Path.Combine(PfeDataDir, "B", "1F.PXA")))
        ' The file from the other folder lands as 基礎.PXA, the second floor's name, so it does not
        ' overwrite the copy of A's 1F.PXA.
        Assert.Equal(File.ReadAllBytes(Path.Combine(PfeDataDir, "other", "1F.PXA")), File.ReadAllBytes(Path.Combine(PfeDataDir, "B", "基礎.PXA")))
    End Sub

    <Fact>
    Public Sub NameMustBeGivenNewAndFree()
        Fresh()
        ProjectIO.SaveProject(New ProjectCollection From {NewProject("A"), NewProject("B")})
        Dim form As FormPorjectList = ShowList()
        WithDialogs(Sub() Click(form, "BtnCopy"),
            Drive(Of FormCopy)(
                Sub(copy)
                    Dim name As TextBox = Find(Of TextBox)(copy, "TextData12")
                    Dim message As Label = Find(Of Label)(copy, "LabelMessage")
                    Dim yes As Button = Find(Of Button)(copy, "BtnYes")
                    ' The box starts with the source name A, which is taken, so the window reports
                    ' a duplicate and Yes is disabled.
                    Assert.Equal("A", name.Text)
                    Assert.Equal("同じプロジェクト名は指定出来ません。", message.Text)
                    Assert.False(yes.Enabled)
                    ' An empty name has a message of its own.
                    name.Text = ""
                    Assert.Equal("プロジェクト名が指定されていません。", message.Text)
                    name.Text = "B"
                    Assert.Equal("指定されたプロジェクト名は、既に登録されています。", message.Text)
                    Assert.False(yes.Enabled)
                    ' Names are folder names: one that differs only in case is taken, and one
                    ' with a character that no file name may hold is refused.
                    name.Text = "b"
                    Assert.Equal("指定されたプロジェクト名は、既に登録されています。", message.Text)
                    name.Text = "C/D"
                    Assert.Equal("プロジェクト名に使用できない文字が含まれています。", message.Text)
                    Assert.False(yes.Enabled)
                    ' Only a new name with valid characters enables Yes.
                    name.Text = "C"
                    Assert.True(yes.Enabled)
                    Click(copy, "BtnNo")
                End Sub))
        ' Answering No adds nothing to the list.
        Assert.Equal({"A", "B"}, ListRows(form))
        form.Close()
    End Sub

    <Fact>
    Public Sub ClosingTheCopyWindowAddsNothing()
        Fresh()
        ProjectIO.SaveProject(New ProjectCollection From {NewProject("A")})
        Dim form As FormPorjectList = ShowList()
        ' Closing the window directly behaves like No.
        WithDialogs(Sub() Click(form, "BtnCopy"), Drive(Of FormCopy)(Sub(copy) copy.Close()))
        Assert.Equal({"A"}, ListRows(form))
        form.Close()
    End Sub

End Class
