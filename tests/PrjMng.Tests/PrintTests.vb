Imports System.Drawing.Printing

''' <summary>
''' The print order window (job 9) and the quantity summary sheet (job 10): ProjectPrint driven
''' as FormDetail's BeginPrint, PrintPage and EndPrint handlers drive it, on .PXAB/.PXAS tables
''' that the tests write.
''' </summary>
Public Class PrintTests

    Private Shared Function Data(ByVal name As String) As String
        ' All print data lives in folder P, named after the project.
        Return Path.Combine(PfeDataDir, "P", name)
    End Function

    ''' <summary>A floor or crude data file whose 躯体 (.PXAB) and 積算 (.PXAS) tables are given.</summary>
    Private Shared Function Tables(ByVal name As String, ByVal kutai As String, Optional ByVal sekisan As String = Nothing) As String
        Dim dataFile As String = WriteDataFile(Data(name & ".PXA"))
        ' Bars in the table text become tabs, so 壁|A工区|1 is stored as 壁, A工区 and 1 split by tabs.
        ' With no 積算 text, the .PXAS file is written empty.
        File.WriteAllText(Data(name & ".PXAB"), kutai.Replace("|", vbTab))
        File.WriteAllText(Data(name & ".PXAS"), If(sekisan, "").Replace("|", vbTab))
        Return dataFile
    End Function

    Private Shared Function Table(ByVal header As String, ParamArray rows() As String) As String
        ' Header, each row and a closing line break, all joined by CRLF: Table("h", "a", "b")
        ' gives h CRLF a CRLF b CRLF.
        Return header & vbCrLf & String.Join(vbCrLf, rows) & vbCrLf
    End Function

    Private Shared Function NewPrintProject() As Project
        Fresh()
        ' A fresh default setting, from which the paper test reads A4 landscape.
        ProjectIO.SaveSetting(New ProjectSetting())
        Dim p As New Project("P", "元請")
        ' Floor 0 is 2F, floor 1 is 1F and crude 0 is 雑工事.
        p.AddFloor("F02", "2F")
        p.AddFloor("F01", "1F")
        p.AddCrude("雑工事")
        Return p
    End Function

    ''' <summary>The sheet's rows and page count, printed through a preview controller.</summary>
    Private Shared Function Sheet(ByVal project As Project, ByVal mode As ProjectPrint.PrintModeType, ByVal element As Boolean,
                                  Optional ByRef zones As OutputDataCollection() = Nothing) As List(Of OutputData)
        ' Mode, element flag and project are handed over inside BeginPrint, as FormDetail's
        ' handlers do, and then the page handlers run until printing ends.
        Dim print As New ProjectPrint(project)
        Dim document As New PrintDocument()
        AddHandler document.BeginPrint,
            Sub()
                print.PrintMode = mode
                print.PrintElement = element
                print.PrintProject = project
                print.BeginPrint()
            End Sub
        AddHandler document.PrintPage, Sub(sender, e) print.PrintPage(sender, e)
        AddHandler document.EndPrint, Sub() print.EndPrint()
        ' A preview controller renders pages in memory, so Print runs the whole BeginPrint,
        ' PrintPage and EndPrint cycle without a printer.
        document.PrintController = New PreviewPrintController()
        document.Print()
        Dim flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        ' The names must match ProjectPrint's private fields: GetField returns Nothing on a
        ' mismatch, and GetValue then throws. MyOutputKokuList holds one collection per zone.
        zones = CType(GetType(ProjectPrint).GetField("MyOutputKokuList", flags).GetValue(print), OutputDataCollection())
        ' Pages is shared and overwritten by every Sheet call, so read it before the next call.
        Pages = print.MyPageCounter
        Return CType(GetType(ProjectPrint).GetField("MyOutputDataList", flags).GetValue(print), OutputDataCollection).ListDetail
    End Function

    Private Shared Pages As Integer

    Private Shared Function Row(ByVal rows As List(Of OutputData), ByVal floor As String, ByVal element As String) As OutputData
        ' Single demands exactly one match. Floor and element both "" pick the grand total row;
        ' element "" alone picks a floor's subtotal.
        Return rows.Single(Function(r) r.FloorName = floor AndAlso r.ElementName = element)
    End Function

    <Fact>
    Public Sub PrintOrderIsSetInTheOrderWindowAndKeptWithTheProject()
        Dim p As Project = NewPrintProject()
        ' 1F's table has types 型A and 型B, zones A工区 and B工区, and elements 壁 and 柱, in that order.
        p.FloorList(1).PathValue = Tables("1F", Table("部位|工区|型A|型B", "壁|A工区|1|2", "柱|B工区|3|4"))
        ProjectIO.SaveProject(New ProjectCollection From {p})
        Dim form As FormPorjectList = ShowList()
        WithDialogs(Sub() Click(form, "BtnOpen"),
            Drive(Of FormDetail)(
                Sub(detail)
                    ' Two clicks open the order window twice, and the two FormNameList drivers
                    ' answer them in turn.
                    Click(detail, "BtnOrder")
                    Click(detail, "BtnOrder")
                    Click(detail, "BtnClose")
                End Sub),
            Drive(Of FormNameList)(
                Sub(order)
                    Dim types As ListBox = Find(Of ListBox)(order, "ListShu")
                    ' The lists start in the order the table first shows each name.
                    Assert.Equal({"型A", "型B"}, types.Items.Cast(Of String)())
                    Assert.Equal({"A工区", "B工区"}, Find(Of ListBox)(order, "ListKou").Items.Cast(Of String)())
                    Assert.Equal({"壁", "柱"}, Find(Of ListBox)(order, "ListBui").Items.Cast(Of String)())
                    types.SelectedIndex = 1
                    ' 型B moves to the top. The second Up finds it there already and changes
                    ' nothing.
                    Click(order, "BtnShuUp")
                    Click(order, "BtnShuUp")
                    Find(Of ListBox)(order, "ListBui").SelectedIndex = 0
                    Click(order, "BtnBuiDown")
                    Click(order, "BtnOK")
                End Sub),
            Drive(Of FormNameList)(
                Sub(order)
                    Assert.Equal({"型B", "型A"}, Find(Of ListBox)(order, "ListShu").Items.Cast(Of String)())
                    Find(Of ListBox)(order, "ListKou").SelectedIndex = 0
                    ' This move is cancelled, so KouNameList keeps its order.
                    Click(order, "BtnKouDown")
                    Click(order, "BtnCancel")
                End Sub))
        form.Close()
        Dim saved As Project = ProjectIO.LoadProject().Single()
        Assert.Equal({"型B", "型A"}, saved.ShuNameList)
        Assert.Equal({"A工区", "B工区"}, saved.KouNameList)
        Assert.Equal({"柱", "壁"}, saved.BuiNameList)
        ' The sheet follows the orders: types by list index, element rows by BuiNameList.
        Dim rows As List(Of OutputData) = Sheet(saved, ProjectPrint.PrintModeType.KutaiWaku, True)
        Assert.Equal({"柱", "壁", ""}, rows.Where(Function(r) r.FloorName = "1F").Select(Function(r) r.ElementName))
        ' Types print by list index, 型B then 型A, so 壁's row reads 型B's 2 and then 型A's 1.
        Assert.Equal({2D, 1D}, Row(rows, "1F", "壁").M2Value.Take(2))
    End Sub

    <Fact>
    Public Sub PrintButtonOpensThePrintDialogWithTheSettingsPaper()
        Dim p As Project = NewPrintProject()
        ProjectIO.SaveProject(New ProjectCollection From {p})
        Dim form As FormPorjectList = ShowList()
        Dim thrown As Exception = Nothing
        WithDialogs(Sub() Click(form, "BtnOpen"),
            Drive(Of FormDetail)(
                Sub(detail)
                    Try
                        Click(detail, "BtnPrint")
                    Catch ex As InvalidCastException
                        ' Mono's preview dialog holds no ToolStrip where .NET Framework's does.
                        thrown = ex
                    End Try
                    ' The detail window's private PrintDocument, read after the click to check its
                    ' page settings.
                    Dim document As PrintDocument = CType(detail.GetType().GetField("_PrintDocumentProject", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(detail), PrintDocument)
                    Assert.Equal("A4", document.DefaultPageSettings.PaperSize.PaperName)
                    Assert.True(document.DefaultPageSettings.Landscape)
                    Click(detail, "BtnClose")
                End Sub),
            Sub(dialog)
                ' A new PrinterSettings holds the default printer, which this machine names PDF.
                Assert.Equal("PDF", New PrinterSettings().PrinterName)
                dialog.DialogResult = DialogResult.OK
            End Sub)
        form.Close()
        Assert.IsType(Of InvalidCastException)(thrown)
        ' The preview's tool bar icons are in the program.
        Dim program As Reflection.Assembly = GetType(ProjectPrint).Assembly
        For Each icon As String In {"Print", "Page1", "Page2", "ZoomOut", "ZoomIn", "PagePrev", "PageNext", "Close"}
            ' Each icon is an embedded resource named PrjMng.<name>.ico. A missing one gives a
            ' Nothing stream, and the Bitmap fails.
            Using picture As New Drawing.Bitmap(program.GetManifestResourceStream("PrjMng." & icon & ".ico"))
                Assert.True(picture.Width > 0, icon)
            End Using
        Next
    End Sub

    <Fact>
    Public Sub FrameSheetTotalsFloorsAndTheProject()
        Dim p As Project = NewPrintProject()
        ' The last line of a table is the m2 total alone.
        p.FloorList(0).PathValue = Tables("2F", Table("部位|工区|型A|型B", "壁|A工区|1.5|2", "壁|B工区|1|0", "4.5"))
        ' 1F has a 躯体 table with 型B and 型C, and a 積算 table with 型A.
        p.FloorList(1).PathValue = Tables("1F", Table("部位|工区|型B|型C", "柱|A工区|3|4"), Table("部位|工区|型A", "壁|A工区|9"))
        ' The crude points at a file that does not exist and adds nothing.
        p.CrudeList(0).PathValue = Data("none.PXA")
        Dim rows As List(Of OutputData) = Sheet(p, ProjectPrint.PrintModeType.KutaiWaku, False)
        ' Reading the tables fills ShuNameList in first-seen order: 型A and 型B from 2F, then 型C
        ' from 1F.
        Assert.Equal({"型A", "型B", "型C"}, p.ShuNameList)
        ' 壁's two zone rows add up: 型A 1.5 + 1 = 2.5, 型B 2 + 0 = 2, no 型C.
        Assert.Equal({2.5D, 2D, 0D}, Row(rows, "2F", "壁").M2Value.Take(3))
        Assert.Equal(4.5D, Row(rows, "2F", "").M2Total)
        Assert.Equal({0D, 3D, 4D}, Row(rows, "1F", "").M2Value.Take(3))
        Assert.Equal({2.5D, 5D, 4D}, Row(rows, "", "").M2Value.Take(3))
        ' 4.5 from 2F's total line plus 1F's 3 + 4 = 7 makes 11.5.
        Assert.Equal(11.5D, Row(rows, "", "").M2Total)
        Assert.Equal(1, Pages)
        ' 積算 reads the .PXAS tables.
        rows = Sheet(p, ProjectPrint.PrintModeType.SekisanWaku, False)
        ' Only 1F has a 積算 table, holding its 型A value of 9.
        Assert.Equal(9D, Row(rows, "", "").M2Total)
    End Sub

    <Fact>
    Public Sub CubicMetresComeFromTheColumnAfterTheTypes()
        Dim p As Project = NewPrintProject()
        ' 立米 follows the types and feeds M3Value, not the m2 columns.
        p.FloorList(1).PathValue = Tables("1F", Table("部位|工区|型A|型B|立米", "壁|A工区|1|2|0.5", "柱|A工区|3|4|1.25"))
        ' A table without 立米 beside them keeps its last type.
        p.FloorList(0).PathValue = Tables("2F", Table("部位|工区|型A|型B", "梁|A工区|5|6"))
        Dim rows As List(Of OutputData) = Sheet(p, ProjectPrint.PrintModeType.KutaiWaku, True)
        ' 0.5 + 1.25 = 1.75 across 1F's two elements.
        Assert.Equal(1.75D, Row(rows, "", "").M3Value)
        Assert.Equal(0.5D, Row(rows, "1F", "壁").M3Value)
        Assert.Equal({5D, 6D}, Row(rows, "2F", "梁").M2Value.Take(2))
        ' m2 only: 1F's 1 + 2 + 3 + 4 = 10 plus 2F's 5 + 6 = 11 gives 21, leaving out the 立米
        ' values.
        Assert.Equal(21D, Row(rows, "", "").M2Total)
    End Sub

    <Fact>
    Public Sub ZoneSheetTotalsByZoneAndPrintsAPageRunPerZone()
        Dim p As Project = NewPrintProject()
        p.FloorList(1).PathValue = Tables("1F", Table("部位|工区|型A|型B", "壁|A工区|1|2", "柱|B工区|3|4", "梁|C工区|5|6", "21"))
        Dim zones As OutputDataCollection() = Nothing
        Dim rows As List(Of OutputData) = Sheet(p, ProjectPrint.PrintModeType.KutaiKoku, False, zones)
        ' In zone mode the total row's columns are zones: A工区 1 + 2 = 3, B工区 3 + 4 = 7, C工区 5 + 6
        ' = 11.
        Assert.Equal({3D, 7D, 11D}, Row(rows, "", "").M2Value.Take(3))
        ' zones(1) is B工区, whose total keeps the type columns: 型A 3, 型B 4.
        Assert.Equal({3D, 4D}, Row(zones(1).ListDetail, "", "").M2Value.Take(2))
        ' The zone list page, then one page for each zone.
        Assert.Equal(4, Pages)
    End Sub

    <Fact>
    Public Sub ElementRowsBreakThePageAfterThirtyRows()
        Dim p As Project = NewPrintProject()
        Dim lines As New List(Of String)
        For i As Integer = 1 To 29
            lines.Add("部位" & i & "|A工区|1")
        Next
        p.FloorList(1).PathValue = Tables("1F", Table("部位|工区|型A", lines.ToArray()))
        ' 29 elements, the floor subtotal and the total: 31 rows with 部位, 2 without.
        Sheet(p, ProjectPrint.PrintModeType.KutaiWaku, True)
        ' With element rows, the 31 rows pass 30 and need a second page.
        Assert.Equal(2, Pages)
        Sheet(p, ProjectPrint.PrintModeType.KutaiWaku, False)
        ' Without element rows only the subtotal and the total print, on one page.
        Assert.Equal(1, Pages)
    End Sub

    <Fact>
    Public Sub FloorsAreSortedFoundationSlabBasementFloorsPenthouseCrude()
        Dim p As Project = NewPrintProject()
        ' The floors are rebuilt in an order unlike the sheet's, so the sort is what the assertion
        ' sees.
        p.FloorList.Clear()
        For Each floor As String() In {New String() {"P1", "PH1F"}, New String() {"F02", "2F"}, New String() {"F01", "1F"},
                                       New String() {"B01", "B1F"}, New String() {"B02", "B2F"}, New String() {"D", "土間"}, New String() {"G1", "基礎"}}
            p.AddFloor(floor(0), floor(1))
            ' Each floor gets one 壁 row of 1 under 型A.
            p.FloorList.Last().PathValue = Tables(floor(1), Table("部位|工区|型A", "壁|A工区|1"))
        Next
        p.CrudeList(0).PathValue = Tables("雑工事", Table("部位|工区|型A", "壁|A工区|1"))
        ' Other crude items share one rank and still keep their rows together.
        For Each crude As String In {"外構", "仮設"}
            p.AddCrude(crude)
            p.CrudeList.Last().PathValue = Tables(crude, Table("部位|工区|型A", "壁|A工区|1", "柱|A工区|1"))
        Next
        Dim rows As List(Of OutputData) = Sheet(p, ProjectPrint.PrintModeType.KutaiWaku, False)
        ' Rows with an empty element name are the subtotals, one per floor or crude, and the
        ' closing total whose floor is "".
        Assert.Equal({"基礎", "土間", "B2F", "B1F", "1F", "2F", "PH1F", "雑工事", "仮設", "外構", ""},
                     rows.Where(Function(r) r.ElementName = "").Select(Function(r) r.FloorName))
        ' 仮設 and 外構 each give two element rows and their subtotal, kept together, before the
        ' total.
        Assert.Equal({"仮設", "仮設", "仮設", "外構", "外構", "外構", ""}, rows.Skip(rows.Count - 7).Select(Function(r) r.FloorName))
        ' The 7 floors and 雑工事 give 1 each, and 仮設 and 外構 give 2 each: 12.
        Assert.Equal(12D, Row(rows, "", "").M2Total)
    End Sub

End Class
