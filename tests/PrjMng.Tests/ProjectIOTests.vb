''' <summary>
''' The list file rules that the start rests on (ProjectIO).
''' </summary>
Public Class ProjectIOTests

    ''' <summary>
    ''' Both lists sit in DataRoot; SaveProject and LoadProject without a path use CurrentList, as
    ''' the first test shows by reading CurrentList back directly.
    ''' </summary>
    Private Shared ReadOnly OldList As String = Path.Combine(DataRoot, "_ProjectList.xml")
    Private Shared ReadOnly CurrentList As String = Path.Combine(DataRoot, "_ProjectList3.xml")

    <Fact>
    Public Sub CurrentListWinsAndGetsOrdersInMemoryOnly()
        Fresh()
        ProjectIO.SaveProject(New ProjectCollection From {NewProject("旧")}, OldList)
        Dim current As Project = NewProject("新")
        current.FloorList.Add(New Floor("", "3F"))
        ProjectIO.SaveProject(New ProjectCollection From {current})
        Dim loaded As ProjectCollection = ProjectIO.LoadProject()
        Assert.Equal({"新"}, loaded.Select(Function(p) p.ProjectName))
        ' The added 3F floor comes third, after NewProject's two floors, and is saved with an
        ' empty order. It gets F3 only on load, because the file read directly still holds the
        ' empty order.
        Assert.Equal("F3", loaded(0).FloorList(2).DataOrder)
        Assert.Equal("", ProjectIO.LoadProject(CurrentList)(0).FloorList(2).DataOrder)
    End Sub

    <Fact>
    Public Sub OldListDeclinedIsLeftAndNotCopied()
        Fresh()
        ProjectIO.SaveProject(New ProjectCollection From {NewProject("旧")}, OldList)
        Dim loaded As ProjectCollection = Nothing
        ' Cancelling the only dialog declines the old list, so the load returns an empty
        ' collection and neither copies nor deletes the old file.
        WithDialogs(Sub() loaded = ProjectIO.LoadProject(), Reply(Nothing, DialogResult.Cancel))
        Assert.Empty(loaded)
        Assert.False(File.Exists(CurrentList))
        Assert.True(File.Exists(OldList))
    End Sub

    <Fact>
    Public Sub MissingFilesGiveAnEmptyList()
        Fresh()
        Assert.Empty(ProjectIO.LoadProject())
        Assert.Empty(ProjectIO.LoadProject(Path.Combine(DataRoot, "none.xml")))
    End Sub

    <Fact>
    Public Sub VersionComesFromTheFirstFloorFileThatExists()
        Fresh()
        Dim floors As New FloorCollection From {New Floor("F01", "1F"), New Floor("G1", "基礎")}
        floors(0).PathValue = Path.Combine(PfeDataDir, "none.PXA")
        ' The missing first file is skipped, and with no other path the result is 12. G.PXA
        ' written with mark &HA0 then gives 10, and once F.PXA exists its mark wins because it
        ' comes first.
        Assert.Equal(12, ProjectIO.CheckPXAVersion(floors))
        floors(1).PathValue = WriteDataFile(Path.Combine(PfeDataDir, "G.PXA"), &HA0)
        Assert.Equal(10, ProjectIO.CheckPXAVersion(floors))
        floors(0).PathValue = WriteDataFile(Path.Combine(PfeDataDir, "F.PXA"), &HB0)
        Assert.Equal(11, ProjectIO.CheckPXAVersion(floors))
        Assert.Equal(12, ProjectIO._CheckPXAVersion(WriteDataFile(Path.Combine(PfeDataDir, "X.PXA"), AscW("x"))))
    End Sub

    <Fact>
    Public Sub DataOrderFollowsTheFloorName()
        Dim floors As New FloorCollection
        For Each name As String In {"12F", "B2F", "PHF1", "基礎", "基礎2", "土間", "土間A", "F", "屋上"}
            floors.Add(New Floor("", name))
        Next
        floors.Add(New Floor("F09", "9F"))
        ProjectIO.SetDataOrder(floors)
        ' The floor that already has an order keeps F09; every other order follows from its name.
        Assert.Equal({"F12", "B2", "P1", "G1", "G2", "D", "D", "F0", "", "F09"}, floors.Select(Function(f) f.DataOrder))
    End Sub

End Class
