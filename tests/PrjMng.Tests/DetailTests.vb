''' <summary>
''' The detail window as the list window opens it (job 6).
''' </summary>
Public Class DetailTests

    <Fact>
    Public Sub OpenShowsFloorsFilesVersionMemoAndKeepsTheClosedFlag()
        Fresh()
        Dim a As Project = NewProject("A")
        ' The memo is saved with a bare line feed and must come back with CR LF in the text box.
        a.Memo = "一行目" & vbLf & "二行目"
        a.FloorList(0).PathValue = WriteDataFile(Path.Combine(PfeDataDir, "A", "1F.PXA"))
        ' Only the .PXAS companion of 1F is removed; that alone puts an error on the floor's file
        ' cell.
        File.Delete(Path.Combine(PfeDataDir, "A", "1F.PXAS"))
        a.CrudeList(0).PathValue = WriteDataFile(Path.Combine(PfeDataDir, "A", "雑工事.PXA"))
        ProjectIO.SaveProject(New ProjectCollection From {a})
        Dim form As FormPorjectList = ShowList()
        WithDialogs(Sub() Click(form, "BtnOpen"),
            Drive(Of FormDetail)(
                Sub(detail)
                    Dim floors As DataGridView = Find(Of DataGridView)(detail, "DgvFloor")
                    ' Column 0 of the floor grid lists the floor names in list order.
                    Assert.Equal({"1F", "基礎"}, floors.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(0).Value)))
                    ' The DataGridView indexer takes (column, row): column 1 of row 0 shows the
                    ' file name without its folder.
                    Assert.Equal("1F.PXA", floors(1, 0).Value)
                    Assert.Equal("積算数量データファイルが見つかりません。", floors(1, 0).ErrorText)
                    ' The second floor has no data file, which is not an error.
                    Assert.Equal("", floors(1, 1).ErrorText)
                    Dim crudes As DataGridView = Find(Of DataGridView)(detail, "DgvCrude")
                    Assert.Equal("雑工事.PXA", crudes(1, 0).Value)
                    ' The crude item's file has all its companions, so there is no error.
                    Assert.Equal("", crudes(1, 0).ErrorText)
                    ' No program path is set for version 12, so the label is red.
                    Dim version As Label = Find(Of Label)(detail, "LabelPfeVersion")
                    Assert.EndsWith(" Ver 12", version.Text)
                    Assert.Equal(Drawing.Color.Red, version.BackColor)
                    Assert.Equal("一行目" & vbCrLf & "二行目", Find(Of TextBox)(detail, "TextMemo").Text)
                    Dim crudePanel As Panel = Find(Of Panel)(detail, "PanelCrude")
                    Dim floorPanel As Panel = Find(Of Panel)(detail, "PanelFloor")
                    ' The crude panel sits 3 pixels below the floor panel, whatever height the
                    ' floor grid takes.
                    Assert.Equal(floorPanel.Bottom + 3, crudePanel.Top)
                    Find(Of TextBox)(detail, "TextMemo").Text = "メモ"
                    Find(Of CheckBox)(detail, "CheckBox1").Checked = True
                    ' Closing with BtnClose saves both the memo and the closed check.
                    Click(detail, "BtnClose")
                End Sub))
        form.Close()
        Dim saved As Project = ProjectIO.LoadProject().Single()
        Assert.Equal("メモ", saved.Memo)
        Assert.True(saved.Closed)
    End Sub

    <Fact>
    Public Sub ClosingTheWindowOtherwiseKeepsTheMemoButNotTheFlag()
        Fresh()
        ProjectIO.SaveProject(New ProjectCollection From {NewProject("A")})
        Dim form As FormPorjectList = ShowList()
        WithDialogs(Sub() Click(form, "BtnOpen"),
            Drive(Of FormDetail)(
                Sub(detail)
                    Find(Of TextBox)(detail, "TextMemo").Text = "メモ"
                    Find(Of CheckBox)(detail, "CheckBox1").Checked = True
                    ' Closing by other means still saves the memo but drops the closed check.
                    detail.Close()
                End Sub))
        form.Close()
        Dim saved As Project = ProjectIO.LoadProject().Single()
        Assert.Equal("メモ", saved.Memo)
        Assert.False(saved.Closed)
    End Sub

End Class
