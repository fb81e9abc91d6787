''' <summary>
''' New and modified projects through FormWizard (jobs 4 and 5), and its rebuild of the floor rows.
''' </summary>
Public Class WizardTests

    Private Shared Function Cell(ByVal wizard As FormWizard, ByVal grid As String, ByVal column As Integer, ByVal row As Integer) As DataGridViewCell
        ' The DataGridView indexer takes the column first, then the row.
        Return Find(Of DataGridView)(wizard, grid)(column, row)
    End Function

    Private Shared Function Names(ByVal wizard As FormWizard, ByVal grid As String) As List(Of String)
        ' Names reads column 0, the floor name, of each row from top to bottom.
        Return Find(Of DataGridView)(wizard, grid).Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(0).Value)).ToList()
    End Function

    Private Shared Sub Counts(ByVal wizard As FormWizard, ByVal ph As Integer, ByVal up As Integer, ByVal down As Integer, ByVal doma As Boolean, ByVal foot As Integer)
        ' The five counts drive the floor rows: penthouses, floors above ground, basements,
        ' whether there is a 土間 row, and 基礎 rows. For example, 0, 2, 1, True, 1 gives 2F, 1F, B1F,
        ' 土間, 基礎.
        Find(Of TextBox)(wizard, "TextData22").Text = ph.ToString()
        Find(Of TextBox)(wizard, "TextData23").Text = up.ToString()
        Find(Of TextBox)(wizard, "TextData24").Text = down.ToString()
        Find(Of CheckBox)(wizard, "CheckBox1").Checked = doma
        Find(Of TextBox)(wizard, "TextData26").Text = foot.ToString()
    End Sub

    <Fact>
    Public Sub NewProjectIsAddedAndSaved()
        Fresh()
        Dim form As FormPorjectList = ShowList()
        ' The data file need not exist, because only its path is stored with the floor.
        Dim dataFile As String = Path.Combine(PfeDataDir, "新規", "1F.PXA")
        WithDialogs(Sub() Click(form, "BtnNew"),
            Drive(Of FormWizard)(
                Sub(wizard)
                    Find(Of TextBox)(wizard, "TextData11").Text = "新規"
                    Find(Of TextBox)(wizard, "TextData12").Text = "元請X"
                    Find(Of ComboBox)(wizard, "ComboBox1").Text = "分類1"
                    Click(wizard, "BtnNext")
                    Counts(wizard, 0, 2, 1, True, 1)
                    Click(wizard, "BtnNext")
                    Assert.Equal({"2F", "1F", "B1F", "土間", "基礎"}, Names(wizard, "DgvFloor"))
                    ' Column 2 holds the data path, and row 1 is 1F.
                    Cell(wizard, "DgvFloor", 2, 1).Value = dataFile
                    ' Column 1 is the 同下 check, here set on 2F in row 0.
                    Cell(wizard, "DgvFloor", 1, 0).Value = True
                    Click(wizard, "BtnNext")
                    ' On the heights page, column 2 is the height and column 3 the level, both set
                    ' for 1F.
                    Cell(wizard, "DgvHeight", 2, 1).Value = "3000"
                    Cell(wizard, "DgvHeight", 3, 1).Value = "500"
                    Click(wizard, "BtnOK")
                End Sub))
        Assert.Equal({"新規"}, ListRows(form))
        form.Close()
        Dim saved As Project = ProjectIO.LoadProject().Single()
        Assert.Equal("元請X", saved.MotoukeName)
        Assert.Equal("分類1", saved.ClassfyName)
        ' The saved counts are 2 floors above ground, 1 basement and 1 基礎 row.
        Assert.Equal({2, 1, 1}, {saved.FloorUp, saved.FloorDown, saved.FloorD})
        ' The wizard pads the numbers, giving F02, F01 and B01.
        Assert.Equal({"F02", "F01", "B01", "D", "G1"}, saved.FloorList.Select(Function(f) f.DataOrder))
        ' 同下 on 2F takes the path of the floor below.
        Assert.True(saved.FloorList(0).PathCheck)
        Assert.Equal(dataFile, saved.FloorList(0).PathValue)
        Assert.Equal(dataFile, saved.FloorList(1).PathValue)
        ' Height and level are saved as integers parsed from the typed text.
        Assert.Equal({3000, 500}, {saved.FloorList(1).HeightValue, saved.FloorList(1).LevelValue})
        ' The new project starts with the same single crude entry that NewProject adds.
        Assert.Equal({"雑工事"}, saved.CrudeList.Select(Function(c) c.DataName))
    End Sub

    <Fact>
    Public Sub ModifyReplacesTheProjectAndCancelChangesNothing()
        Fresh()
        Dim a As Project = NewProject("A")
        ' The order F1 lacks the padding that the wizard writes, which the last modify in this
        ' test checks.
        a.FloorList(0).DataOrder = "F1"
        Dim b As Project = NewProject("B")
        b.FloorUp = 2
        ' 2F is inserted above 1F and counted in FloorUp, with its path check already set.
        b.InsertFloor(0, "F02", "2F")
        b.FloorList(0).PathCheck = True
        ProjectIO.SaveProject(New ProjectCollection From {a, b})
        Dim form As FormPorjectList = ShowList()
        SelectRow(form, "B")
        WithDialogs(Sub() Click(form, "BtnMod"),
            Drive(Of FormWizard)(
                Sub(wizard)
                    Find(Of TextBox)(wizard, "TextData12").Text = "変更後"
                    ' 2F takes the height of 1F (同下), shown so on the heights page.
                    Assert.True(CBool(Cell(wizard, "DgvHeight", 1, 0).Value))
                    ' The heights grid is filled as soon as the wizard opens for modify, before
                    ' any page is turned, and the 2F height cell is locked by the saved path
                    ' check.
                    Assert.True(Cell(wizard, "DgvHeight", 2, 0).ReadOnly)
                    Click(wizard, "BtnCancel")
                End Sub))
        ' After Cancel, project B at index 1 keeps its old client name.
        Assert.Equal("元請B", ProjectIO.LoadProject()(1).MotoukeName)
        ' B is still the selected row, so the same project opens again, and the name field shows
        ' B.
        WithDialogs(Sub() Click(form, "BtnMod"),
            Drive(Of FormWizard)(
                Sub(wizard)
                    Assert.Equal("B", Find(Of TextBox)(wizard, "TextData11").Text)
                    Find(Of TextBox)(wizard, "TextData12").Text = "変更後"
                    ' Three Next clicks reach the last page, where OK saves.
                    Click(wizard, "BtnNext")
                    Click(wizard, "BtnNext")
                    Click(wizard, "BtnNext")
                    Click(wizard, "BtnOK")
                End Sub))
        ' The changed project keeps its place in the list instead of moving to the end.
        Assert.Equal({"A", "B"}, ListRows(form))
        Assert.Equal("元請A", ProjectIO.LoadProject()(0).MotoukeName)
        Assert.Equal("変更後", ProjectIO.LoadProject()(1).MotoukeName)
        ' The modify renumbers F1 as F01.
        SelectRow(form, "A")
        WithDialogs(Sub() Click(form, "BtnMod"),
            Drive(Of FormWizard)(
                Sub(wizard)
                    Click(wizard, "BtnNext")
                    Click(wizard, "BtnNext")
                    Click(wizard, "BtnNext")
                    Click(wizard, "BtnOK")
                End Sub))
        ' Only a pass through the wizard renumbers A's first floor.
        Assert.Equal("F01", ProjectIO.LoadProject()(0).FloorList(0).DataOrder)
        form.Close()
    End Sub

    <Fact>
    Public Sub NameIsRequiredAndMustNotBeTaken()
        Fresh()
        ProjectIO.SaveProject(New ProjectCollection From {NewProject("A")})
        Dim form As FormPorjectList = ShowList()
        WithDialogs(Sub() Click(form, "BtnNew"),
            Drive(Of FormWizard)(
                Sub(wizard)
                    Dim message As Label = Find(Of Label)(wizard, "LabelMessage")
                    ' Typing B first makes the change to an empty name a real text change, so the
                    ' check runs.
                    Find(Of TextBox)(wizard, "TextData11").Text = "B"
                    Find(Of TextBox)(wizard, "TextData11").Text = ""
                    Assert.Equal("プロジェクト名が指定されていません。", message.Text)
                    Assert.False(Find(Of Button)(wizard, "BtnNext").Enabled)
                    Find(Of TextBox)(wizard, "TextData11").Text = "a"
                    ' The name a is refused because A is saved, so the duplicate check ignores
                    ' case.
                    Assert.Equal("指定されたプロジェクト名は、既に登録されています。", message.Text)
                    Find(Of TextBox)(wizard, "TextData11").Text = "C/D"
                    Assert.Equal("プロジェクト名に使用できない文字が含まれています。", message.Text)
                    ' The slash makes the name invalid, and Next stays disabled while any message
                    ' is shown.
                    Assert.False(Find(Of Button)(wizard, "BtnNext").Enabled)
                    Find(Of TextBox)(wizard, "TextData11").Text = "C"
                    Assert.True(Find(Of Button)(wizard, "BtnNext").Enabled)
                    Click(wizard, "BtnCancel")
                End Sub))
        ' Cancel adds nothing to the list.
        Assert.Equal({"A"}, ListRows(form))
        form.Close()
    End Sub

    <Fact>
    Public Sub FloorRowsFollowTheCountsAndKeepTheirPaths()
        Fresh()
        Dim form As FormPorjectList = ShowList()
        WithDialogs(Sub() Click(form, "BtnNew"),
            Drive(Of FormWizard)(
                Sub(wizard)
                    Find(Of TextBox)(wizard, "TextData11").Text = "P"
                    Click(wizard, "BtnNext")
                    ' Two of each count, with the 土間 row, give the nine rows below, and the
                    ' heights page holds the same rows.
                    Counts(wizard, 2, 2, 2, True, 2)
                    Click(wizard, "BtnNext")
                    Assert.Equal({"PH2F", "PH1F", "2F", "1F", "B1F", "B2F", "土間", "基礎2", "基礎"}, Names(wizard, "DgvFloor"))
                    Assert.Equal(Names(wizard, "DgvFloor"), Names(wizard, "DgvHeight"))
                    ' The lowest row of each group cannot take 同下.
                    Assert.True(Cell(wizard, "DgvFloor", 1, 1).ReadOnly)
                    ' 2F is not locked, because 1F lies below it in the same group.
                    Assert.False(Cell(wizard, "DgvFloor", 1, 2).ReadOnly)
                    Assert.True(Cell(wizard, "DgvFloor", 1, 5).ReadOnly)
                    ' The path is set on 1F, in row 3.
                    Cell(wizard, "DgvFloor", 2, 3).Value = "keep.PXA"
                    Click(wizard, "BtnBack")
                    Counts(wizard, 0, 1, 0, False, 1)
                    Click(wizard, "BtnNext")
                    Assert.Equal({"1F", "基礎"}, Names(wizard, "DgvFloor"))
                    ' After shrinking to one floor and one 基礎 row, the 1F path survives although
                    ' its row moves from index 3 to 0.
                    Assert.Equal("keep.PXA", Cell(wizard, "DgvFloor", 2, 0).Value)
                    ' With 同下 on B1F, fewer basements make B1F the lowest row while rows are
                    ' added above it.
                    Click(wizard, "BtnBack")
                    Counts(wizard, 0, 1, 2, False, 0)
                    Click(wizard, "BtnNext")
                    ' With one floor up and two basements, row 1 is B1F, and 同下 is checked on it.
                    Cell(wizard, "DgvFloor", 1, 1).Value = True
                    Click(wizard, "BtnBack")
                    ' Going down to one basement makes B1F the lowest row, while three penthouse
                    ' rows are added above 1F.
                    Counts(wizard, 3, 1, 1, False, 0)
                    Click(wizard, "BtnNext")
                    Assert.Equal({"PH3F", "PH2F", "PH1F", "1F", "B1F"}, Names(wizard, "DgvFloor"))
                    Assert.Equal(Names(wizard, "DgvFloor"), Names(wizard, "DgvHeight"))
                    ' B1F is now last, in row 4, and its 同下 is cleared on the heights page,
                    ' leaving its height cell editable.
                    Assert.False(CBool(Cell(wizard, "DgvHeight", 1, 4).Value))
                    Assert.False(Cell(wizard, "DgvHeight", 2, 4).ReadOnly)
                    Click(wizard, "BtnCancel")
                End Sub))
        ' The wizard was cancelled, so the list stays empty.
        Assert.Empty(ListRows(form))
        form.Close()
    End Sub

End Class
