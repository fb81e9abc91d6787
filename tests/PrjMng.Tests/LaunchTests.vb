''' <summary>
''' Starting the estimating program and its viewer from the detail window (jobs 7 and 8), through
''' the stand-in programs that run.sh installs.
''' </summary>
Public Class LaunchTests

    ''' <summary>
    ''' Single() throws unless exactly one Pw12.exe lies under InstalledPrograms, so a missing or
    ''' doubled install fails every test here. Being Shared ReadOnly, the search runs once for the
    ''' class.
    ''' </summary>
    Private Shared ReadOnly Pw12 As String = Directory.GetFiles(InstalledPrograms, "Pw12.exe", SearchOption.AllDirectories).Single()

    ''' <summary>Project A: 2F, 1F, 土間 and 基礎, and 雑工事, with version 12's program set.</summary>
    Private Shared Function Prepare(Optional ByVal program As String = Nothing) As Project
        Fresh()
        Dim setting As New ProjectSetting()
        ' If() falls back to Pw12 only when program is Nothing. Any path that is passed in, even
        ' an empty one, is saved as given as the version-12 program path that the detail window
        ' starts.
        setting.PfeExePath12 = If(program, Pw12)
        ProjectIO.SaveSetting(setting)
        Dim a As New Project("A", "元請")
        ' Floors are added top down, so FloorList and the floor grid rows run 2F, 1F, 土間, 基礎 at
        ' indexes 0 to 3. The row numbers in the tests rely on this order.
        a.AddFloor("F02", "2F")
        a.AddFloor("F01", "1F")
        a.AddFloor("D", "土間")
        a.AddFloor("G1", "基礎")
        a.AddCrude("雑工事")
        Return a
    End Function

    ''' <summary>
    ''' Saves the project as the whole list, opens it from the list window and answers the dialogs
    ''' BtnOpen raises, in order. The detail window comes first and is driven by steps, then each
    ''' prompt those steps raise, so prompts must be passed in the order they appear.
    ''' </summary>
    Private Shared Sub InDetail(ByVal project As Project, ByVal steps As Action(Of FormDetail), ParamArray prompts() As Action(Of Form))
        ProjectIO.SaveProject(New ProjectCollection From {project})
        Dim form As FormPorjectList = ShowList()
        Dim answers As New List(Of Action(Of Form)) From {Drive(steps)}
        answers.AddRange(prompts)
        WithDialogs(Sub() Click(form, "BtnOpen"), answers.ToArray())
        form.Close()
    End Sub

    ''' <summary>An answer to a prompt of the program's start, whose caption ends in の起動.</summary>
    Private Shared Function Starting(ByVal result As DialogResult) As Action(Of Form)
        Return Sub(form)
                   ' Checking the caption keeps a test from answering some other message box by
                   ' mistake.
                   Assert.EndsWith("の起動", form.Text)
                   form.DialogResult = result
               End Sub
    End Function

    Private Shared Function Floors(ByVal detail As FormDetail) As DataGridView
        Return Find(Of DataGridView)(detail, "DgvFloor")
    End Function

    Private Shared Function Data(ByVal name As String) As String
        Return Path.Combine(PfeDataDir, "A", name)
    End Function

    <Fact>
    Public Sub FloorRowWithoutDataCopiesTheNextLowerFloor()
        Dim a As Project = Prepare()
        ' Only 1F at index 1 has data. The byte given here lets the version check below tell a
        ' byte copy of this file (read as 11) from data the program writes (read as 12).
        a.FloorList(1).PathValue = WriteDataFile(Data("1F.PXA"), &HB0)
        InDetail(a,
            Sub(detail)
                ' Column 0 of row 0 is 2F's start cell. 2F has no data, so the window looks down
                ' the list for a source and asks before copying.
                DoubleClick(Floors(detail), 0, 0)
                Assert.Equal("2F.PXA", Floors(detail)(1, 0).Value)
                ' An empty ErrorText means the cell is not flagged once its file exists.
                Assert.Equal("", Floors(detail)(1, 0).ErrorText)
                Click(detail, "BtnClose")
            End Sub,
            Sub(prompt)
                Assert.EndsWith("複写元 : 1F", MessageText(prompt))
                prompt.DialogResult = DialogResult.Yes
            End Sub)
        ' 1F is copied byte for byte, so the copy keeps 1F's version mark.
        Assert.Equal(11, ProjectIO._CheckPXAVersion(Data("2F.PXA")))
        ' A .jpg with the same base name is expected beside the copied data.
        Assert.True(File.Exists(Data("2F.jpg")))
        ' The list keeps the path after the program is closed and started again.
        Assert.Equal(Data("2F.PXA"), ProjectIO.LoadProject()(0).FloorList(0).PathValue.Replace("\", "/"))
    End Sub

    <Fact>
    Public Sub FloorRowStartsWithNewDataWhenTheCopyIsDeclined()
        Dim a As Project = Prepare()
        a.FloorList(1).PathValue = WriteDataFile(Data("1F.PXA"), &HB0)
        InDetail(a,
            Sub(detail)
                ' The first two answers go to this double-click: No declines the copy, then OK
                ' lets the program start and write 2F.PXA itself.
                DoubleClick(Floors(detail), 0, 0)
                Assert.Equal("2F.PXA", Floors(detail)(1, 0).Value)
                ' Cancel on the copy prompt starts nothing.
                DoubleClick(Floors(detail), 0, 3)
                ' Row 3 is 基礎. The last answer, Cancel, goes to this double-click, so its file
                ' name cell stays empty.
                Assert.Equal("", Floors(detail)(1, 3).Value)
                Click(detail, "BtnClose")
            End Sub,
            Starting(DialogResult.No),
            Starting(DialogResult.OK),
            Starting(DialogResult.Cancel))
        ' The stand-in writes new data with its own version mark and the project and floor name.
        Assert.Equal(12, ProjectIO._CheckPXAVersion(Data("2F.PXA")))
        ' The file is read as UTF-16 (Encoding.Unicode). Its first line joins project and floor
        ' names: A and 2F give A2F.
        Assert.StartsWith("A2F" & vbCrLf, File.ReadAllText(Data("2F.PXA"), System.Text.Encoding.Unicode))
        Assert.True(File.Exists(Data("2F.PXAS")))
        Assert.False(File.Exists(Data("基礎.PXA")))
    End Sub

    <Fact>
    Public Sub CrudeRowStartsTheProgramAndTheGridShowsItsFile()
        Dim a As Project = Prepare()
        ' その他 becomes crude row 1, after 雑工事 from Prepare.
        a.AddCrude("その他")
        InDetail(a,
            Sub(detail)
                Dim crudes As DataGridView = Find(Of DataGridView)(detail, "DgvCrude")
                DoubleClick(crudes, 0, 0)
                Assert.Equal("雑工事.PXA", crudes(1, 0).Value)
                Assert.Equal("", crudes(1, 0).ErrorText)
                ' Another crude row starts the program without arguments: its file stays unwritten.
                DoubleClick(crudes, 0, 1)
                Assert.Equal("その他.PXA", crudes(1, 1).Value)
                ' The reloaded grid keeps the clicked row.
                Assert.Equal(1, crudes.CurrentCell.RowIndex)
                Click(detail, "BtnClose")
            End Sub,
            Starting(DialogResult.OK),
            Starting(DialogResult.OK))
        ' The first start was given 雑工事's file, so the program's table lands beside it.
        Assert.True(File.Exists(Data("雑工事.PXAB")))
        Assert.False(File.Exists(Data("その他.PXA")))
    End Sub

    <Fact>
    Public Sub ThreeDViewWritesTheProjectForTheViewer()
        Dim a As Project = Prepare()
        a.FloorList(1).PathValue = WriteDataFile(Data("1F.PXA"))
        InDetail(a,
            Sub(detail)
                ' Btn3D writes tmp3DPrj.xml in PfeDataDir in the list format. LoadProject reads it
                ' back below, and Single() demands exactly one project in it.
                Click(detail, "Btn3D")
                Click(detail, "BtnClose")
            End Sub)
        Dim written As Project = ProjectIO.LoadProject(Path.Combine(PfeDataDir, "tmp3DPrj.xml")).Single()
        Assert.Equal("A", written.ProjectName)
        Assert.Equal(Data("1F.PXA"), written.FloorList(1).PathValue)
    End Sub

    <Fact>
    Public Sub CopySourceIsTheFirstLowerFloorWhoseFileExists()
        Dim a As Project = Prepare()
        ' 1F names a file that does not exist and 土間 names none, so the search passes both and
        ' settles on 基礎, the last row.
        a.FloorList(1).PathValue = Data("missing.PXA")
        a.FloorList(3).PathValue = WriteDataFile(Data("基礎.PXA"))
        InDetail(a,
            Sub(detail)
                DoubleClick(Floors(detail), 0, 0)
                Click(detail, "BtnClose")
            End Sub,
            Sub(prompt)
                Assert.EndsWith("複写元 : 基礎", MessageText(prompt))
                prompt.DialogResult = DialogResult.Cancel
            End Sub)
        Assert.False(File.Exists(Data("2F.PXA")))
    End Sub

    <Fact>
    Public Sub FoundationAndSlabDataIsCopiedByTheProgramForOtherFloors()
        Dim a As Project = Prepare()
        a.FloorList(3).PathValue = WriteDataFile(Data("基礎.PXA"))
        ' A non-empty 躯体 table on 基礎, so an empty table later shows it was not carried along.
        File.WriteAllText(Data("基礎.PXAB"), "躯体")
        InDetail(a,
            Sub(detail)
                ' 基礎 to 土間 is a plain copy of the data file; the program adds empty tables.
                DoubleClick(Floors(detail), 0, 2)
                ' 土間 to 1F goes through the program's copy, which takes the tables along.
                DoubleClick(Floors(detail), 0, 1)
                Click(detail, "BtnClose")
            End Sub,
            Starting(DialogResult.Yes),
            Starting(DialogResult.Yes))
        ' Empty, not 躯体: 基礎's table did not travel with the plain copy.
        Assert.Equal("", File.ReadAllText(Data("土間.PXAB")))
        Assert.True(File.Exists(Data("1F.PXA")))
        ' 1F's table is 土間's empty one, carried by the program's own copy.
        Assert.Equal("", File.ReadAllText(Data("1F.PXAB")))
    End Sub

    <Fact>
    Public Sub FoundationAndSlabRowsStartAtLevelOne()
        ' A program that only records its arguments shows what the detail window passes.
        Dim record As String = Path.Combine(Path.GetTempPath(), "PrjMngArgs.txt")
        Dim program As String = Path.Combine(Path.GetTempPath(), "PrjMngRecord.exe")
        ' A shell script that appends the arguments of each call as one line to the record file.
        ' The shebang and line break need the Unix line feed.
        File.WriteAllText(program, "#!/bin/sh" & vbLf & "echo ""$@"" >> " & record & vbLf)
        Diagnostics.Process.Start("chmod", "+x " & program).WaitForExit()
        ' Removing an earlier record makes lines(0) below belong to this run's first start.
        File.Delete(record)
        Dim a As Project = Prepare(program)
        ' Rows 1 to 3 (1F, 土間, 基礎) get data files, so each double-click starts the program
        ' directly and no prompts are passed.
        For row As Integer = 1 To 3
            a.FloorList(row).PathValue = WriteDataFile(Data(a.FloorList(row).DataName & ".PXA"))
        Next
        a.FloorList(1).HeightValue = 3000
        InDetail(a,
            Sub(detail)
                For row As Integer = 1 To 3
                    DoubleClick(Floors(detail), 0, row)
                Next
                Click(detail, "BtnClose")
            End Sub)
        Dim lines As String() = File.ReadAllLines(record)
        ' 1F gives level 0, height 3000 and name A plus 1F = A1F, then its data path. 土間 and 基礎
        ' pass level 1 and height 0 instead.
        Assert.Equal("/m /l:0 /h:3000 /n:A1F " & a.FloorList(1).PathValue, lines(0))
        Assert.StartsWith("/m /l:1 /h:0 /n:A土間 ", lines(1))
        Assert.StartsWith("/m /l:1 /h:0 /n:A基礎 ", lines(2))
    End Sub

    <Fact>
    Public Sub WithoutTheProgramNothingStarts()
        Dim a As Project = Prepare("")
        InDetail(a,
            Sub(detail)
                ' Two double-clicks take two answers in order: the message naming the missing
                ' application, then a prompt whose caption ends in の起動.
                DoubleClick(Floors(detail), 0, 0)
                DoubleClick(Find(Of DataGridView)(detail, "DgvCrude"), 0, 0)
                Click(detail, "BtnClose")
            End Sub,
            Sub(message)
                Assert.Contains("のアプリケーションが見つかりません。", MessageText(message))
                message.DialogResult = DialogResult.OK
            End Sub,
            Starting(DialogResult.OK))
        ' Folder A is never created, so neither row wrote any data.
        Assert.False(Directory.Exists(Path.Combine(PfeDataDir, "A")))
    End Sub

End Class
