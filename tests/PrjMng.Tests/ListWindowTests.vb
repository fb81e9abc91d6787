''' <summary>
''' The list window: start, old data, filters, delete and close (jobs 1, 2, 3, 11, 16).
''' </summary>
Public Class ListWindowTests

    <Fact>
    Public Sub StartShowsTheSavedListAndThePreview()
        Fresh()
        Dim withPicture As Project = NewProject("A")
        ' Index 1 is given 基礎's file, so the preview shows the .jpg of the same base name beside
        ' it.
        withPicture.FloorList(1).PathValue = WriteDataFile(Path.Combine(PfeDataDir, "A", "基礎.PXA"))
        ProjectIO.SaveProject(New ProjectCollection From {withPicture, NewProject("B")})
        Dim form As FormPorjectList = ShowList()
        Dim grid As DataGridView = Find(Of DataGridView)(form, "DgvProjectList")
        Assert.Equal({"A", "B"}, ListRows(form))
        Assert.Equal("0", CStr(grid(0, 0).Value))
        Assert.Equal("元請A", grid(2, 0).Value)
        ' Column 3 joins the creation date with the first five characters of the creation time.
        Assert.Equal(withPicture.CreateDate & " " & withPicture.CreateTime.Substring(0, 5), grid(3, 0).Value)
        Dim picture As PictureBox = Find(Of PictureBox)(form, "PictureBox1")
        Assert.Equal(Path.Combine(PfeDataDir, "A", "基礎.jpg"), picture.ImageLocation)
        SelectRow(form, "B")
        ' B has no picture, so the box falls back to its InitialImage.
        Assert.Same(picture.InitialImage, picture.Image)
        form.Close()
    End Sub

    <Fact>
    Public Sub StartOffersTheOldListAndKeepsItInTheNewFile()
        Fresh()
        Dim old As New Project("旧", "元請")
        old.FloorList.Add(New Floor("", "2F"))
        old.FloorList.Add(New Floor("", "B1F"))
        old.FloorList.Add(New Floor("", "基礎"))
        old.FloorList(1).PathValue = WriteDataFile(Path.Combine(PfeDataDir, "旧", "B1F.PXA"), &HB0)
        ' Only the old _ProjectList.xml exists, so start asks whether to take it over. ShowList
        ' runs inside WithDialogs so that OK answers that prompt.
        ProjectIO.SaveProject(New ProjectCollection From {old}, Path.Combine(DataRoot, "_ProjectList.xml"))
        Dim form As FormPorjectList = Nothing
        WithDialogs(Sub() form = ShowList(), Reply(Nothing, DialogResult.OK))
        Assert.Equal({"旧"}, ListRows(form))
        form.Close()
        Dim current As Project = ProjectIO.LoadProject(Path.Combine(DataRoot, "_ProjectList3.xml")).Single()
        Assert.Equal(11, current.PfeVersion)
        ' Each floor gains a DataOrder from its name: 2F gives F2, B1F gives B1, 基礎 gives G1.
        Assert.Equal({"F2", "B1", "G1"}, current.FloorList.Select(Function(f) f.DataOrder))
    End Sub

    <Fact>
    Public Sub FiltersHideClosedOpenAndOtherClassifications()
        Fresh()
        Dim a As Project = NewProject("A", "X")
        ' A is closed and classified X, B is open and Y, C is open and X.
        a.Closed = True
        ProjectIO.SaveProject(New ProjectCollection From {a, NewProject("B", "Y"), NewProject("C", "X")})
        Dim form As FormPorjectList = ShowList()
        Dim hideClosed As CheckBox = Find(Of CheckBox)(form, "CheckBox1")
        Dim hideOpen As CheckBox = Find(Of CheckBox)(form, "CheckBox2")
        Dim classfy As ComboBox = Find(Of ComboBox)(form, "ComboBox1")
        ' The classification list starts with an empty entry, then each classification once, X
        ' before Y.
        Assert.Equal({"", "X", "Y"}, classfy.Items.Cast(Of String)())

        hideClosed.Checked = True
        Assert.Equal({"B", "C"}, ListRows(form))
        ' The two hide boxes exclude each other: while closed projects are hidden, hiding open
        ' ones is disabled.
        Assert.False(hideOpen.Enabled)
        hideClosed.Checked = False
        hideOpen.Checked = True
        Assert.Equal({"A"}, ListRows(form))
        hideOpen.Checked = False
        ' Index 1 is X, which keeps A and C.
        classfy.SelectedIndex = 1
        Assert.Equal({"A", "C"}, ListRows(form))
        hideClosed.Checked = True
        Assert.Equal({"C"}, ListRows(form))
        ' The current row is a visible one, so Open works on the project shown.
        Dim grid As DataGridView = Find(Of DataGridView)(form, "DgvProjectList")
        ' Index 2 is C's place in the full list. Filtered rows stay in the grid hidden, and the
        ' current row moves to a visible one.
        Assert.Equal(2, grid.CurrentRow.Index)
        form.Close()
    End Sub

    <Fact>
    Public Sub FiltersThatHideEverythingDisableTheProjectButtons()
        Fresh()
        ProjectIO.SaveProject(New ProjectCollection From {NewProject("A")})
        Dim form As FormPorjectList = ShowList()
        ' A is open, so hiding open projects leaves no row.
        Find(Of CheckBox)(form, "CheckBox2").Checked = True
        Assert.Empty(ListRows(form))
        ' With no visible row, each of these four buttons is expected to be disabled. The name is
        ' passed as the failure message.
        For Each name As String In {"BtnOpen", "BtnMod", "BtnCopy", "BtnExport"}
            Assert.False(Find(Of Button)(form, name).Enabled, name)
        Next
        form.Close()
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheFilesTheEmptyFolderAndTheProject()
        Fresh()
        Dim a As Project = NewProject("A")
        a.FloorList(0).PathValue = WriteDataFile(Path.Combine(PfeDataDir, "A", "1F.PXA"))
        a.CrudeList(0).PathValue = WriteDataFile(Path.Combine(PfeDataDir, "A", "雑工事.PXA"))
        ProjectIO.SaveProject(New ProjectCollection From {a, NewProject("B")})
        Dim form As FormPorjectList = ShowList()
        ' Delete first asks (Yes), then reports (OK). Both boxes carry the caption プロジェクトの削除.
        WithDialogs(Sub() Click(form, "BtnDelete"),
                    Reply("プロジェクトの削除", DialogResult.Yes),
                    Reply("プロジェクトの削除", DialogResult.OK))
        Assert.Equal({"B"}, ListRows(form))
        ' With both data files removed, the folder is empty and goes too.
        Assert.False(Directory.Exists(Path.Combine(PfeDataDir, "A")))
        ' The saved list changes at delete time, not only on close.
        Assert.Equal({"B"}, ProjectIO.LoadProject().Select(Function(p) p.ProjectName))
        form.Close()
    End Sub

    <Fact>
    Public Sub DeleteKeepsSharedFilesOtherFilesAndAnsweredNo()
        Fresh()
        Dim a As Project = NewProject("A")
        a.FloorList(0).PathValue = WriteDataFile(Path.Combine(PfeDataDir, "A", "1F.PXA"))
        a.FloorList(1).PathValue = WriteDataFile(Path.Combine(PfeDataDir, "A", "基礎.PXA"))
        ' PathCheck is set on 1F. memo.txt belongs to no floor, so the folder cannot end up empty.
        a.FloorList(0).PathCheck = True
        File.WriteAllText(Path.Combine(PfeDataDir, "A", "memo.txt"), "")
        ProjectIO.SaveProject(New ProjectCollection From {a})
        Dim form As FormPorjectList = ShowList()
        ' No leaves the project in place and asks nothing more.
        WithDialogs(Sub() Click(form, "BtnDelete"), Reply("プロジェクトの削除", DialogResult.No))
        Assert.Equal({"A"}, ListRows(form))
        WithDialogs(Sub() Click(form, "BtnDelete"),
                    Reply("プロジェクトの削除", DialogResult.Yes),
                    Reply("プロジェクトの削除", DialogResult.OK))
        Assert.Empty(ListRows(form))
        ' The 同下 floor's file stays, the other floor's files go, and the folder is not empty.
        Assert.True(File.Exists(Path.Combine(PfeDataDir, "A", "1F.PXA")))
        Assert.False(File.Exists(Path.Combine(PfeDataDir, "A", "基礎.PXA")))
        ' The floor's .jpg goes along with its .PXA.
        Assert.False(File.Exists(Path.Combine(PfeDataDir, "A", "基礎.jpg")))
        form.Close()
    End Sub

    <Fact>
    Public Sub CloseSavesTheList()
        Fresh()
        ProjectIO.SaveProject(New ProjectCollection From {NewProject("A")})
        Dim form As FormPorjectList = ShowList()
        ' Deleting the file after the list is shown leaves BtnClose as the only thing that can
        ' write it back.
        File.Delete(Path.Combine(DataRoot, "_ProjectList3.xml"))
        Click(form, "BtnClose")
        Assert.Equal({"A"}, ProjectIO.LoadProject().Select(Function(p) p.ProjectName))
    End Sub

End Class
