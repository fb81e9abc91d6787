' Builds m² summary tables, per type or per area, from tab-delimited data files (.PXAB or .PXAS)
' that sit beside each floor entry and each miscellaneous entry of a Project. BeginPrint first
' rebuilds the project's type, area and element name lists from both file kinds. It then sets the
' page column layout in the shared Prn fields, reads the files for the chosen mode into
' OutputDataCollection rows and sorts them. PrintPage is called once per page as a PrintDocument
' page handler, resuming from row cursors kept in fields and setting HasMorePages until every row
' is drawn; EndPrint disposes the fonts and string formats. BeginPrint must run before the first
' PrintPage, because fonts, NumberFormat and the Prn column counts are set only there.
Imports System.Drawing

Imports System.IO

Public Class ProjectPrint


#Region " 列行フレーム定義 "

    ''' <summary>
    ''' Page grid layout, counted in cells. Rows are fixed: 0 title, 2 project name, 3 page number,
    ''' 4 column headers, and 30 detail rows from row 5, 35 rows in all. The column fields below are
    ''' Shared and writable; BeginPrint copies them from Waku or Koku, so every ProjectPrint
    ''' instance sees the layout set by the most recent BeginPrint.
    ''' </summary>
    Public Class Prn

        Public Shared ColCountDetail As Integer ' フレーム上の明細列数
        Public Shared ColCountGrid As Integer ' フレーム上トータル列数
        Public Shared ColIndexPage As Integer ' フレーム上ページ右の列
        Public Shared ColIndexTotal As Integer ' フレーム上合計列左の列
        Public Shared ColIndexM3 As Integer ' フレーム上m3列  ※合計列右の列

        ''' <summary>
        ''' Fixed columns for every mode: title, project label and floor name start in column 0,
        ''' element names in column 1, value columns from column 2.
        ''' </summary>
        Public Shared ReadOnly ColIndexTitle As Integer = 0 ' フレーム上タイトル左の列
        Public Shared ReadOnly ColIndexProject As Integer = 0 ' フレーム上工事名左の列
        Public Shared ReadOnly ColIndexFloor As Integer = 0 ' フレーム上階層左の列
        Public Shared ReadOnly ColIndexElement As Integer = 1 ' フレーム上部位左の列
        Public Shared ReadOnly ColIndexDetail As Integer = 2 ' フレーム上明細列左の列

        Public Shared ReadOnly RowCountDetail As Integer = 30 ' フレーム上の明細行数

        Public Shared ReadOnly RowCountGrid As Integer = RowCountDetail + 5 ' フレーム上総行数
        Public Shared ReadOnly RowIndexTitle As Integer = 0 ' フレーム上タイトル上の行
        Public Shared ReadOnly RowIndexProject As Integer = RowIndexTitle + 2 ' フレーム上工事名上の行
        Public Shared ReadOnly RowIndexPage As Integer = RowIndexProject + 1 ' フレーム上ページ上の行
        Public Shared ReadOnly RowIndexHeader As Integer = RowIndexPage + 1 ' フレーム上ヘッダー行上の行
        Public Shared ReadOnly RowIndexDetail As Integer = RowIndexHeader + 1 ' フレーム上明細行上の行

        ' ※Nは行列数
        ' ※Lは左N列
        ' ※Tは上N行
        ' ※Rは右N列
        ' ※Bは下N行

        Public Class Waku
            ''' <summary>
            ''' Type layout: column 0 floor, 1 element, 2 to 11 ten type columns, 12 total and 13
            ''' m³, 14 columns in all. ColIndexPage shares the m³ column, so the date and page
            ''' number align with the right edge of the table.
            ''' </summary>
            Public Shared ReadOnly ColCountDetail As Integer = 10 ' フレーム上の 検索用 明細列数
            Public Shared ReadOnly ColCountGrid As Integer = ColCountDetail + 4 ' フレーム上総列数
            Public Shared ReadOnly ColIndexPage As Integer = ColCountGrid - 1 ' フレーム上ページ右の列
            Public Shared ReadOnly ColIndexTotal As Integer = ColCountDetail + 2 ' フレーム上合計列左の列
            Public Shared ReadOnly ColIndexM3 As Integer = ColIndexTotal + 1 ' フレーム上m3列 ※合計列左の列
        End Class

        Public Class Koku
            ''' <summary>
            ''' Area layout, one column wider: columns 2 to 12 hold up to eleven areas, 13 is the
            ''' total and 14 is m³, 15 columns in all. Eleven also sizes the per-area arrays
            ''' MyOutputKokuLine and MyOutputKokuList and caps KouNameList in AddNameListFromCsv.
            ''' </summary>
            Public Shared ReadOnly ColCountDetail As Integer = 11 ' フレーム上の 検索用 明細列数 "Ａ棟" "Ａ～Ｆ間"
            Public Shared ReadOnly ColCountGrid As Integer = ColCountDetail + 4 ' フレーム上総列数
            Public Shared ReadOnly ColIndexPage As Integer = ColCountGrid - 1 ' フレーム上ページ右の列
            Public Shared ReadOnly ColIndexTotal As Integer = ColCountDetail + 2 ' フレーム上合計列左の列
            Public Shared ReadOnly ColIndexM3 As Integer = ColIndexTotal + 1 ' フレーム上m3列 ※合計列左の列
        End Class

    End Class

#End Region

#Region " 列行読込み定義 "

    ''' <summary>
    ''' Field positions in the data files: element name in field 0, area name in field 1, type
    ''' values from field 2. ColIndexM3 works out to 13, the m³ position for a 14-field header. The
    ''' two collection readers shift it by shuStartIndex to match each file's actual header length.
    ''' </summary>
    Public Class Csv

        Public Shared ReadOnly ColCountDetail As Integer = 12 ' CSV上の 読込 明細列数
        Public Shared ReadOnly ColIndexElement As Integer = 0 ' 部位左の列
        Public Shared ReadOnly ColIndexArea As Integer = 1 ' 工区名左の列
        Public Shared ReadOnly ColIndexDetail As Integer = 2 ' 明細列左の列
        Public Shared ReadOnly ColIndexM3 As Integer = ColIndexDetail + ColCountDetail - 1 ' m3列 ※合計列左の列

    End Class

#End Region

#Region " 印刷モード定数 "

    ''' <summary>
    ''' Kutai modes read .PXAB files and print three decimals; Sekisan modes read .PXAS files and
    ''' print two. Waku modes put types in the value columns, while Koku modes put areas there and
    ''' add per-area pages. The default value 0 matches no member, and PrintPage then draws nothing.
    ''' </summary>
    Enum PrintModeType
        KutaiWaku = 1 ' 躯体平米数（枠）
        KutaiKoku = 2 ' 躯体平米数（工区）
        SekisanWaku = 3 ' 積算平米数（枠）
        SekisanKoku = 4 ' 積算平米数（工区）
    End Enum

#End Region

#Region " 変数設定 "

    ' 基本項目
    Public PrintProject As Project ' 印刷元プロジェクト
    Public PrintMode As PrintModeType ' 印刷モード
    ''' <summary>
    ''' When True, the page range below is ignored and every page is drawn. When False, each Draw
    ''' method skips pages outside PrintPageF to PrintPageT.
    ''' </summary>
    Public PrintPreview As Boolean ' 印刷プレビュー

    ''' <summary>
    ''' Inclusive page range, compared with MyPageCounter. Pages outside it still advance the row
    ''' cursors and the page counter, so the pages inside the range carry the same rows and numbers
    ''' as a full run.
    ''' </summary>
    Public PrintPageF As Integer ' 印刷時開始ページ
    Public PrintPageT As Integer ' 印刷時終了ページ

    ' オプション項目
    Public PrintElement As Boolean ' 印刷部位（枠の部位別印刷）
    ''' <summary>
    ''' Set True by AddNameListFromCsv when any file has an m³ column, and set False by PrintPage
    ''' once the main list is used up, so per-area pages never show m³. BeginPrint reads it after
    ''' AddNameList to decide whether the grid loses its m³ column.
    ''' </summary>
    Public PrintM3 As Boolean = False ' 印刷立米（資料に立米がある場合の立米数印刷）

    ' フォント定義
    Private TitleFont As Font ' 目次用フォント
    Private FieldFont As Font ' 項目用フォント
    ''' <summary>
    ''' BeginPrint sets LineAlignment to Far on all three formats, so field text sits at the bottom
    ''' of its row. DrawFieldText also reads Alignment to choose where the layout rectangle goes.
    ''' </summary>
    Private StringFormatNear As StringFormat ' 左寄せ配置（横:左寄せ 縦:上寄せ）
    Private StringFormatCenter As StringFormat ' 中寄せ配置
    Private StringFormatFar As StringFormat ' 左寄せ配置（右寄せ 下寄せ）

    ''' <summary>
    ''' Offsets in the units set by DrawPrintableArea, refreshed on each drawn page. When printing,
    ''' they are reduced by the printer's hard margin.
    ''' </summary>
    Private MarginL As Single '   印刷領域左オフセット
    Private MarginT As Single '   印刷領域上オフセット
    Private MarginR As Single '   印刷領域右オフセット
    Private MarginB As Single '   印刷領域下オフセット

    ''' <summary>
    ''' Size of one cell: the paper size less the margins, divided by Prn.ColCountGrid and
    ''' Prn.RowCountGrid.
    ''' </summary>
    Private GridSizeW As Single '   印刷領域グリッド1列幅
    Private GridSizeH As Single '   印刷領域グリッド1行幅

    ' 印刷作成ローカル変数
    Public MyPageCounter As Integer ' 印刷ページ番号

    ''' <summary>
    ''' Cursor into MyOutputDataList.ListDetail. PrintPage resumes from it on the next page, so only
    ''' BeginPrint resets it.
    ''' </summary>
    Private MyOutputDataLine As Integer ' 印刷データ行番号
    Private MyOutputDataList As OutputDataCollection ' 印刷データリスト

    ''' <summary>
    ''' One cursor and one collection per area index of KouNameList, sized to the eleven-area cap.
    ''' In the type modes these collections stay empty.
    ''' </summary>
    Private MyOutputKokuLine(ProjectPrint.Prn.Koku.ColCountDetail - 1) As Integer ' 印刷データ行番号
    Private MyOutputKokuList(ProjectPrint.Prn.Koku.ColCountDetail - 1) As OutputDataCollection ' 印刷データリスト

    ''' <summary>
    ''' Set per mode in BeginPrint. The third section "#" makes a zero value print as an empty cell.
    ''' </summary>
    Private NumberFormat As String

    ''' <summary>
    ''' Floor name of the last row drawn. PrintDetail prints a floor name only when it differs from
    ''' this value or when the row is the first on a page. The value carries across pages and across
    ''' print runs.
    ''' </summary>
    Private SaveFloorName As String = String.Empty ' 前回印刷した階層名

#End Region

    ''' <summary>
    ''' The collections are created once here and BeginPrint only clears them, so one instance can
    ''' print repeatedly.
    ''' </summary>
    Sub New(myProject As Project)
        ' 印刷元プロジェクトを設定
        PrintProject = myProject

        ' 印刷データを格納するコレクションを初期化します。
        MyOutputDataList = New OutputDataCollection
        For iKoku = 0 To ProjectPrint.Prn.Koku.ColCountDetail - 1
            MyOutputKokuList(iKoku) = New OutputDataCollection
        Next
    End Sub

    ''' <summary>
    ''' Prepares one print run and must be called before the PrintDocument starts raising PrintPage.
    ''' AddNameList has to come first: it may set PrintM3, which decides below whether the m³ column
    ''' is removed. It also fixes the name lists that the value-column indexes in the collections
    ''' refer to.
    ''' </summary>
    Public Sub BeginPrint()

        ' 印刷項目名リスト更新
        AddNameList()

        ' 印刷の種類に応じて印刷設定を行います。
        Select Case PrintMode
            ' Copying the mode's values into the Shared Prn fields is how every Draw method learns
            ' the column layout for this run.
            Case ProjectPrint.PrintModeType.KutaiWaku, ProjectPrint.PrintModeType.SekisanWaku
                ProjectPrint.Prn.ColCountDetail = ProjectPrint.Prn.Waku.ColCountDetail
                ProjectPrint.Prn.ColCountGrid = ProjectPrint.Prn.Waku.ColCountGrid
                ProjectPrint.Prn.ColIndexPage = ProjectPrint.Prn.Waku.ColIndexPage
                ProjectPrint.Prn.ColIndexTotal = ProjectPrint.Prn.Waku.ColIndexTotal
                ProjectPrint.Prn.ColIndexM3 = ProjectPrint.Prn.Waku.ColIndexM3
            Case ProjectPrint.PrintModeType.KutaiKoku, ProjectPrint.PrintModeType.SekisanKoku
                ProjectPrint.Prn.ColCountDetail = ProjectPrint.Prn.Koku.ColCountDetail
                ProjectPrint.Prn.ColCountGrid = ProjectPrint.Prn.Koku.ColCountGrid
                ProjectPrint.Prn.ColIndexPage = ProjectPrint.Prn.Koku.ColIndexPage
                ProjectPrint.Prn.ColIndexTotal = ProjectPrint.Prn.Koku.ColIndexTotal
                ProjectPrint.Prn.ColIndexM3 = ProjectPrint.Prn.Koku.ColIndexM3
        End Select

        ' M3を表示しない場合は、M3の列１個分を減らします。
        If PrintM3 = False Then
            ' Dropping one column makes every cell wider. Without m³ a Waku page has 13 columns
            ' and ColIndexM3 equals ColIndexTotal (12), so rules drawn up to ColIndexM3 stop at
            ' the total column.
            ProjectPrint.Prn.ColCountGrid -= 1
            ProjectPrint.Prn.ColIndexPage -= 1
            ProjectPrint.Prn.ColIndexM3 -= 1
        End If

        ' 印刷形式を設定します。
        Select Case PrintMode
            Case ProjectPrint.PrintModeType.KutaiWaku, ProjectPrint.PrintModeType.KutaiKoku
                ' Example: 1234.5 prints as "1,234.500" here and as "1,234.50" in the Sekisan
                ' modes; zero prints as nothing.
                NumberFormat = "#,0.000;#,0.000;#"
            Case ProjectPrint.PrintModeType.SekisanWaku, ProjectPrint.PrintModeType.SekisanKoku
                NumberFormat = "#,0.00;#,0.00;#"
        End Select

        Dim setting As ProjectSetting = ProjectIO.LoadSetting()

        ' タイトルフォントを初期化します。
        If IsNothing(TitleFont) Then
            ' A font is kept until EndPrint clears it, so a changed font setting takes effect only
            ' at the first BeginPrint after EndPrint.
            TitleFont = New Font(setting.FontNameTitle, CSng(setting.FontSizeTitle))
        End If

        ' フィールドフォントを初期化します。
        If IsNothing(FieldFont) Then
            FieldFont = New Font(setting.FontNameField, CSng(setting.FontSizeField))
        End If

        ' 左寄せ配置を初期化します。
        If IsNothing(StringFormatNear) Then
            StringFormatNear = New StringFormat
            StringFormatNear.Alignment = StringAlignment.Near
            StringFormatNear.LineAlignment = StringAlignment.Far
        End If

        ' 中寄せ配置を初期化します。
        If IsNothing(StringFormatCenter) Then
            StringFormatCenter = New StringFormat
            StringFormatCenter.Alignment = StringAlignment.Center
            StringFormatCenter.LineAlignment = StringAlignment.Far
        End If

        ' 右寄せ配置を初期化します。
        If IsNothing(StringFormatFar) Then
            StringFormatFar = New StringFormat
            StringFormatFar.Alignment = StringAlignment.Far
            StringFormatFar.LineAlignment = StringAlignment.Far
        End If

        ' ページカウンタ・印刷データカウンタを初期化します。
        MyPageCounter = 0
        ' Resetting the counters here is what restarts page numbering and row output from the top;
        ' PrintPage never resets them.
        MyOutputDataLine = 0

        ' データコレクションを初期化します。
        MyOutputDataList.ListDetail.Clear()

        ' 工区ページカウンタ・工区印刷データカウンタを初期化します。
        For iKoku = 0 To ProjectPrint.Prn.Koku.ColCountDetail - 1
            ' The per-area lists are cleared in every mode, so in the type modes they stay empty
            ' and PrintPage's per-area pass adds nothing.
            MyOutputKokuLine(iKoku) = 0

            ' 工区データコレクションを初期化します。
            MyOutputKokuList(iKoku).ListDetail.Clear()
        Next

        ' すべての建屋資料ファイルについてコレクションにデータを追加します。
        For iFloor = 0 To PrintProject.FloorList.Count - 1
            Dim floorFileNameKey As String = PrintProject.FloorList(iFloor).PathValue
            Dim floorFileName As String

            If String.IsNullOrEmpty(floorFileNameKey) Then
                Continue For
            End If

            ' Only the folder and base name of the stored path are kept; the extension is
            ' replaced, so a path like dir\1F.ext is read as dir\1F.PXAB in the Kutai modes.
            floorFileName = IO.Path.GetDirectoryName(floorFileNameKey) + "\" + IO.Path.GetFileNameWithoutExtension(floorFileNameKey)

            ' CSVファイル名を設定します。
            Select Case PrintMode
                Case ProjectPrint.PrintModeType.KutaiWaku, ProjectPrint.PrintModeType.KutaiKoku
                    floorFileName += ".PXAB"
                Case ProjectPrint.PrintModeType.SekisanWaku, ProjectPrint.PrintModeType.SekisanKoku
                    floorFileName += ".PXAS"
            End Select

            ' CSVファイルが実在しない場合は、データの集計はスキップします。
            If IO.File.Exists(floorFileName) = False Then
                Continue For
            End If

            Select Case PrintMode
                Case ProjectPrint.PrintModeType.KutaiWaku, ProjectPrint.PrintModeType.SekisanWaku
                    ' Floor entries pass DataOrder as the sort key, so CompareDetail can rank them
                    ' by level.
                    AddCollectionFromCsvWaku(PrintProject.FloorList(iFloor).DataOrder, PrintProject.FloorList(iFloor).DataName, floorFileName)
                Case ProjectPrint.PrintModeType.KutaiKoku, ProjectPrint.PrintModeType.SekisanKoku
                    AddCollectionFromCsvKoku(PrintProject.FloorList(iFloor).DataOrder, PrintProject.FloorList(iFloor).DataName, floorFileName)
            End Select
        Next


        ' すべてのその他資料ファイルについてコレクションにデータを追加します。
        For iFloor = 0 To PrintProject.CrudeList.Count - 1
            Dim floorFileNameKey As String = PrintProject.CrudeList(iFloor).PathValue
            Dim floorFileName As String

            If String.IsNullOrEmpty(floorFileNameKey) Then
                Continue For
            End If

            floorFileName = IO.Path.GetDirectoryName(floorFileNameKey) + "\" + IO.Path.GetFileNameWithoutExtension(floorFileNameKey)

            ' CSVファイル名を設定します。
            Select Case PrintMode
                Case ProjectPrint.PrintModeType.KutaiWaku, ProjectPrint.PrintModeType.KutaiKoku
                    floorFileName += ".PXAB"
                Case ProjectPrint.PrintModeType.SekisanWaku, ProjectPrint.PrintModeType.SekisanKoku
                    floorFileName += ".PXAS"
            End Select

            ' CSVファイルが実在しない場合は、データの集計はスキップします。
            If IO.File.Exists(floorFileName) = False Then
                Continue For
            End If

            Select Case PrintMode
                Case ProjectPrint.PrintModeType.KutaiWaku, ProjectPrint.PrintModeType.SekisanWaku
                    ' Miscellaneous entries pass their name as both sort key and floor name.
                    ' CompareDetail therefore ranks them by the name's letter pattern, with 900
                    ' for names that match no pattern, and then by name.
                    AddCollectionFromCsvWaku(PrintProject.CrudeList(iFloor).DataName, PrintProject.CrudeList(iFloor).DataName, floorFileName)
                Case ProjectPrint.PrintModeType.KutaiKoku, ProjectPrint.PrintModeType.SekisanKoku
                    AddCollectionFromCsvKoku(PrintProject.CrudeList(iFloor).DataName, PrintProject.CrudeList(iFloor).DataName, floorFileName)
            End Select
        Next

        ' 印刷データのソートを実行します。
        MyOutputDataList.ListDetail.Sort(AddressOf CompareDetail)

        For iKoku = 0 To ProjectPrint.Prn.Koku.ColCountDetail - 1
            MyOutputKokuList(iKoku).ListDetail.Sort(AddressOf CompareDetail)
        Next
    End Sub

    ''' <summary>
    ''' Setting each field to Nothing lets the next BeginPrint create them again. The row
    ''' collections and cursors are kept.
    ''' </summary>
    Public Sub EndPrint()
        ' タイトルフォントを解放します。
        If Not IsNothing(TitleFont) Then
            TitleFont.Dispose()
            TitleFont = Nothing
        End If

        ' フィールドフォントを解放します。
        If Not IsNothing(FieldFont) Then
            FieldFont.Dispose()
            FieldFont = Nothing
        End If

        ' 左寄せ配置を解放します。
        If Not IsNothing(StringFormatNear) Then
            StringFormatNear.Dispose()
            StringFormatNear = Nothing
        End If

        ' 中寄せ配置を解放します。
        If Not IsNothing(StringFormatCenter) Then
            StringFormatCenter.Dispose()
            StringFormatCenter = Nothing
        End If

        ' 右寄せ配置を解放します。
        If Not IsNothing(StringFormatFar) Then
            StringFormatFar.Dispose()
            StringFormatFar = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Page handler: sender must be the PrintDocument, and each call draws one page. Rows come
    ''' first from the main list, then in Koku modes from each area's own list, with each area
    ''' starting on a new page. HasMorePages is set True whenever the method stops early and is left
    ''' False after the last row, which ends printing.
    ''' </summary>
    Public Sub PrintPage(sender As Object, e As Printing.PrintPageEventArgs)
        ' True only when the document's print controller is exactly
        ' PrintControllerWithStatusDialog. DrawPrintableArea then draws the printable-area frame
        ' and leaves the margins unadjusted.
        Dim isPrintPreview As Boolean = DirectCast(sender, Printing.PrintDocument).PrintController.GetType().Equals(GetType(PrintControllerWithStatusDialog))

        Dim printHeaderList As List(Of String)

        Select Case PrintMode
            Case ProjectPrint.PrintModeType.KutaiWaku, ProjectPrint.PrintModeType.SekisanWaku
                printHeaderList = PrintProject.ShuNameList
            Case ProjectPrint.PrintModeType.KutaiKoku, ProjectPrint.PrintModeType.SekisanKoku
                ' In Koku modes the main list's value columns are indexed by area, while the
                ' per-area lists are indexed by type. The headers therefore switch to type names
                ' once the main list is used up.
                If MyOutputDataLine < MyOutputDataList.ListDetail.Count Then
                    printHeaderList = PrintProject.KouNameList
                Else
                    printHeaderList = PrintProject.ShuNameList
                End If
            ' PrintMode 0, or any value outside the enum, draws nothing and leaves HasMorePages
            ' False.
            Case Else
                Exit Sub
        End Select

        ' ページカウンタをインクリメントします。
        MyPageCounter += 1

        ' 印刷可能範囲を計算して、印刷可能範囲を示すラインを描画します。
        DrawPrintableArea(e.Graphics, e.PageSettings, isPrintPreview)

        ' ６－１－４．タイトル行について
        PrintTitle(e.Graphics)

        ' 印刷項目を格納するテーブルのヘッダーを印刷します。
        PrintHeader(e.Graphics, printHeaderList)

        ' Becomes True once a project-name line has been drawn on this page. It is what forces
        ' each area onto a page of its own.
        Dim printCounter As Boolean = False
        Dim rowIndex As Integer = 0

        ' １ページの印刷対象データがすべて印刷完了するまで検索する
        Do While MyOutputDataLine < MyOutputDataList.ListDetail.Count

            ' 印刷部位無しの場合は、同部位に合計がある場合の[小計]欄への表示はしない。
            If PrintElement = False AndAlso String.IsNullOrEmpty(MyOutputDataList.ListDetail(MyOutputDataLine).ElementName) = False Then
                ' Without PrintElement, element rows are passed over and only floor subtotals and
                ' the grand total print. The cursor still moves, so the next page never revisits
                ' these rows.
                MyOutputDataLine += 1

                ' 印刷部位有りの場合は、同部位に合計がある場合の[小計]欄にも表示する。
            Else
                ' ５－２－２．工事名表示
                If printCounter = False Then
                    PrintProjName(e.Graphics, PrintProject.ProjectName)
                    printCounter = True
                End If

                PrintDetail(e.Graphics, printHeaderList, MyOutputDataList.ListDetail(MyOutputDataLine), rowIndex)
                MyOutputDataLine += 1

                rowIndex += 1

                ' Thirty detail rows fill a page. The cursor was advanced before leaving, so the
                ' next call starts at the following row.
                If rowIndex >= ProjectPrint.Prn.RowCountDetail Then
                    e.HasMorePages = True
                    Exit Sub
                End If
            End If
        Loop

        ' m3を使用しない場合、m3の欄がないため、振り分け処理は行わない
        PrintM3 = False

        ' すべての工区で１回分の印刷対象データが完了するまで検索する。
        For iKoku = 0 To ProjectPrint.Prn.Koku.ColCountDetail - 1
            ' Per-area pass, filled only in Koku modes; PrintM3 was just set False, so no per-area
            ' page draws m³. Trace: after the main list ends, printCounter is True, so the first
            ' area with rows asks for a new page. On that page the main loop ends at once. Areas
            ' already used up run no rows and leave printCounter False, and the next area with
            ' rows prints under its own name. When that area runs out, the next non-empty area
            ' again forces a page break.
            If MyOutputKokuList(iKoku).ListDetail.Count = 0 Then
                Continue For
            End If

            ' 既に工事名を出力している場合は改ページします。
            If printCounter Then
                e.HasMorePages = True
                Exit Sub
            End If

            ' 工区内１ページの印刷対象データがすべて印刷完了するまで検索する
            Do While MyOutputKokuLine(iKoku) < MyOutputKokuList(iKoku).ListDetail.Count

                ' 印刷部位無しの場合は、同部位に合計がある場合の[小計]欄への表示はしない。
                If PrintElement = False AndAlso String.IsNullOrEmpty(MyOutputKokuList(iKoku).ListDetail(MyOutputKokuLine(iKoku)).ElementName) = False Then
                    MyOutputKokuLine(iKoku) += 1

                    ' 印刷部位有りの場合は、同部位に合計がある場合の[小計]欄にも表示する。
                Else
                    ' 既に工事名を出力している場合は出力しません。
                    ' 出力していない場合は工事名に工区名を付けて出力します。
                    If printCounter = False Then
                        ' The area name is appended to the project name so each area's pages
                        ' identify it. KouNameList(iKoku) matches the array slot because
                        ' AddCollectionFromCsvKoku chose iKoku from the same list.
                        PrintProjName(e.Graphics, PrintProject.ProjectName & "    " & PrintProject.KouNameList(iKoku))
                        ' 工事名出力済みのフラグを立てます。
                        printCounter = True
                    End If

                    PrintDetail(e.Graphics, printHeaderList, MyOutputKokuList(iKoku).ListDetail(MyOutputKokuLine(iKoku)), rowIndex)
                    MyOutputKokuLine(iKoku) += 1

                    rowIndex += 1

                    ' The area cursor is advanced before leaving, so the next page continues this
                    ' area.
                    If rowIndex >= ProjectPrint.Prn.RowCountDetail Then
                        e.HasMorePages = True
                        Exit Sub
                    End If
                End If
            Loop
        Next
    End Sub

#Region " 印刷（プライベート） "

    ''' <summary>
    ''' Picks one of eight titles from the mode and PrintElement, and draws it on row 0 across the
    ''' full grid width.
    ''' </summary>
    Private Sub PrintTitle(g As Graphics)
        Dim titleString As String = String.Empty

        ' 印刷の種類に応じてタイトルを設定します。
        Select Case PrintMode
            Case ProjectPrint.PrintModeType.KutaiWaku
                If PrintElement Then
                    titleString = "型枠躯体平米数集計表（枠種別/部位別）"
                Else
                    titleString = "型枠躯体平米数集計表（枠種別）"
                End If
            Case ProjectPrint.PrintModeType.KutaiKoku
                If PrintElement Then
                    titleString = "型枠躯体平米数集計表（工区別/部位別）"
                Else
                    titleString = "型枠躯体平米数集計表（工区別）"
                End If
            Case ProjectPrint.PrintModeType.SekisanWaku
                If PrintElement Then
                    titleString = "型枠積算平米数集計表（枠種別/部位別）"
                Else
                    titleString = "型枠積算平米数集計表（枠種別）"
                End If
            Case ProjectPrint.PrintModeType.SekisanKoku
                If PrintElement Then
                    titleString = "型枠積算平米数集計表（工区別/部位別）"
                Else
                    titleString = "型枠積算平米数集計表（工区別）"
                End If
        End Select

        ' タイトル名を描画します。
        DrawTitleText(g, ProjectPrint.Prn.ColIndexTitle, ProjectPrint.Prn.RowIndexTitle, titleString)
    End Sub

    ''' <summary>
    ''' Draws the label in column 0 and the value from column 1 on row 2, underlined from column 0
    ''' through column 5.
    ''' </summary>
    Private Sub PrintProjName(g As Graphics, value As String)
        ' プロジェクト名を描画します。
        DrawFieldText(g, ProjectPrint.Prn.ColIndexProject, ProjectPrint.Prn.RowIndexProject, StringFormatNear, "工事名")
        DrawFieldText(g, ProjectPrint.Prn.ColIndexProject + 1, ProjectPrint.Prn.RowIndexProject, StringFormatNear, value)
        DrawFieldLine(g, ProjectPrint.Prn.ColIndexProject, ProjectPrint.Prn.ColIndexProject + 5, ProjectPrint.Prn.RowIndexProject, Pens.Black)
    End Sub

    ''' <summary>
    ''' The date sits on row 2 at the right edge, and the unit and page number on row 3. The column
    ''' names go on row 4, with rules under rows 3 and 4 running from the floor column through
    ''' ColIndexM3.
    ''' </summary>
    Private Sub PrintHeader(g As Graphics, headerList As List(Of String))
        ' 日付・単位・ページ番号を描画します。
        DrawFieldText(g, ProjectPrint.Prn.ColIndexPage, ProjectPrint.Prn.RowIndexPage - 1, StringFormatFar, Now.ToString("yyyy年_MM月_dd日").Replace("_0", " ").Replace("_", ""))
        DrawFieldText(g, ProjectPrint.Prn.ColIndexPage - 1, ProjectPrint.Prn.RowIndexPage, StringFormatCenter, "単位 ㎡")
        ' MyPageCounter counts every page, including pages outside the print range, so the number
        ' printed matches the page's position in the full output.
        DrawFieldText(g, ProjectPrint.Prn.ColIndexPage, ProjectPrint.Prn.RowIndexPage, StringFormatFar, String.Format("Page. {0}", MyPageCounter))

        ' 階層ヘッダーを描画します。
        DrawFieldLine(g, ProjectPrint.Prn.ColIndexFloor, ProjectPrint.Prn.ColIndexM3, ProjectPrint.Prn.RowIndexPage, Pens.Black)
        DrawFieldText(g, ProjectPrint.Prn.ColIndexFloor, ProjectPrint.Prn.RowIndexHeader, StringFormatCenter, "階層")

        ' 部位ヘッダーを描画します。
        If PrintElement = True Then
            DrawFieldText(g, ProjectPrint.Prn.ColIndexElement, ProjectPrint.Prn.RowIndexHeader, StringFormatCenter, "部位")
        End If

        ' 明細ヘッダーを描画します。Waku/Koku で差分あり Shu/Kouname
        For iCol = 0 To ProjectPrint.Prn.ColCountDetail - 1
            ' Headers stop at whichever is shorter, the name list or the layout's column count,
            ' and an empty name leaves its column blank. PrintDetail applies the same two checks,
            ' so values stay under their headers.
            If iCol > headerList.Count - 1 Then
                Exit For
            End If

            If String.IsNullOrEmpty(headerList(iCol)) Then
                Continue For
            End If

            DrawFieldText(g, ProjectPrint.Prn.ColIndexDetail + iCol, ProjectPrint.Prn.RowIndexHeader, StringFormatCenter, headerList(iCol))
        Next

        ' 合計ヘッダーを描画します。
        DrawFieldText(g, ProjectPrint.Prn.ColIndexTotal, ProjectPrint.Prn.RowIndexHeader, StringFormatCenter, "合計")

        ' m3ヘッダーを描画します。
        If PrintM3 = True Then
            DrawFieldText(g, ProjectPrint.Prn.ColIndexM3, ProjectPrint.Prn.RowIndexHeader, StringFormatCenter, "㎥")
        End If

        DrawFieldLine(g, ProjectPrint.Prn.ColIndexFloor, ProjectPrint.Prn.ColIndexM3, ProjectPrint.Prn.RowIndexHeader, Pens.Black)
    End Sub

    ''' <summary>
    ''' Draws one OutputData on row RowIndexDetail + rowIndex. A row with an empty floor and an
    ''' empty element is the grand total; a row with only an empty element is a floor subtotal.
    ''' </summary>
    Private Sub PrintDetail(g As Graphics, headerList As List(Of String), output As OutputData, rowIndex As Integer)
        ' 階層名を描画します。
        If String.IsNullOrEmpty(output.FloorName) AndAlso String.IsNullOrEmpty(output.ElementName) Then
            DrawFieldText(g, ProjectPrint.Prn.ColIndexFloor, ProjectPrint.Prn.RowIndexDetail + rowIndex, StringFormatNear, "合計")
        Else

            ' 行インデックスが0または前回印刷した階層名と異なる場合は階層名を描画します。Waku/Koku で差分あり Floor/Area
            If rowIndex = 0 OrElse output.FloorName <> SaveFloorName Then
                DrawFieldText(g, ProjectPrint.Prn.ColIndexFloor, ProjectPrint.Prn.RowIndexDetail + rowIndex, StringFormatNear, output.FloorName)
            End If
        End If

        ' 階層名をバッファに入れます。
        SaveFloorName = output.FloorName


        ' ５－２－４．階層名、部位名表示

        ' 部位名を描画します。
        If PrintElement = True AndAlso String.IsNullOrEmpty(output.ElementName) = False Then
            DrawFieldText(g, ProjectPrint.Prn.ColIndexElement, ProjectPrint.Prn.RowIndexDetail + rowIndex, StringFormatNear, output.ElementName)

        ElseIf PrintElement = True AndAlso String.IsNullOrEmpty(output.FloorName) = False Then
            DrawFieldText(g, ProjectPrint.Prn.ColIndexElement, ProjectPrint.Prn.RowIndexDetail + rowIndex, StringFormatNear, "小計")
        End If

        ' 各項目の値を描画します。Waku/Koku で差分あり Shu/Kouname
        For iCol = 0 To ProjectPrint.Prn.ColCountDetail - 1
            If iCol > headerList.Count - 1 Then
                Exit For
            End If

            If String.IsNullOrEmpty(headerList(iCol)) Then
                Continue For
            End If
            ' M2Value is indexed by the same position as headerList: by type in the type modes and
            ' on per-area pages, by area in the Koku main list.
            DrawFieldText(g, ProjectPrint.Prn.ColIndexDetail + iCol, ProjectPrint.Prn.RowIndexDetail + rowIndex, StringFormatFar, String.Format("{0:" & NumberFormat & "}", output.M2Value(iCol)))
        Next

        ' 合計を描画します。
        DrawFieldText(g, ProjectPrint.Prn.ColIndexTotal, ProjectPrint.Prn.RowIndexDetail + rowIndex, StringFormatFar, String.Format("{0:" & NumberFormat & "}", output.M2Total))

        ' m3を描画します。
        If PrintM3 = True Then
            DrawFieldText(g, ProjectPrint.Prn.ColIndexM3, ProjectPrint.Prn.RowIndexDetail + rowIndex, StringFormatFar, String.Format("{0:" & NumberFormat & "}", output.M3Value))
        End If

        ' 部位有り無しに応じて境界線を描画します。
        If String.IsNullOrEmpty(output.ElementName) = True Then
            ' Subtotal and total rows get a black rule across the whole row. Element rows get a
            ' gray rule starting at the element column, which groups them visually under their
            ' floor.
            DrawFieldLine(g, ProjectPrint.Prn.ColIndexFloor, ProjectPrint.Prn.ColIndexM3, ProjectPrint.Prn.RowIndexDetail + rowIndex, Pens.Black)
        Else
            DrawFieldLine(g, ProjectPrint.Prn.ColIndexElement, ProjectPrint.Prn.ColIndexM3, ProjectPrint.Prn.RowIndexDetail + rowIndex, Pens.Gray)
        End If
    End Sub

    ''' <summary>
    ''' Sets the page unit and cell size on each drawn page. With GraphicsUnit.Display a printer
    ''' page is measured in hundredths of an inch, the same unit PageSettings uses for margins and
    ''' paper size, so those values are used directly. An out-of-range page returns before any of
    ''' this, and the other Draw methods also skip that page.
    ''' </summary>
    Private Sub DrawPrintableArea(g As Graphics, settings As Printing.PageSettings, preview As Boolean)
        ' プレビュー表示でない場合
        If PrintPreview = False Then

            ' 印刷ページが出力ページよりも手前の場合は印刷をスキップします。
            If MyPageCounter < PrintPageF Then
                Exit Sub
            End If

            ' 印刷ページが出力ページよりも後の場合は印刷をスキップします。
            If MyPageCounter > PrintPageT Then
                Exit Sub
            End If
        End If

        ' 描画対象単位をピクセルに設定します。
        g.PageUnit = GraphicsUnit.Display

        ' 印刷面単位を計算します。
        MarginL = settings.Margins.Left
        MarginT = settings.Margins.Top
        MarginR = settings.Margins.Right
        MarginB = settings.Margins.Bottom

        ' 横向きの場合は、縦横を逆にして計算します。
        If settings.Landscape = True Then
            ' Landscape swaps the paper's width and height. Example: paper 850 wide and 1100 high,
            ' 100 margins on each side, portrait, Waku with m³: 650/14 ≈ 46.4 per column and
            ' 900/35 ≈ 25.7 per row.
            GridSizeW = (settings.PaperSize.Height - MarginL - MarginR) / ProjectPrint.Prn.ColCountGrid
            GridSizeH = (settings.PaperSize.Width - MarginT - MarginB) / ProjectPrint.Prn.RowCountGrid
        Else
            GridSizeW = (settings.PaperSize.Width - MarginL - MarginR) / ProjectPrint.Prn.ColCountGrid
            GridSizeH = (settings.PaperSize.Height - MarginT - MarginB) / ProjectPrint.Prn.RowCountGrid
        End If

        ' プレビュー表示の場合は、印刷面グリッドを描画します。
        If preview = True Then
            If settings.Landscape = True Then
                ' PrintableArea is treated as portrait here, so for landscape its Top and Left,
                ' and its Height and Width, are swapped.
                g.DrawRectangle(Pens.LightPink, settings.PrintableArea.Top, settings.PrintableArea.Left, settings.PrintableArea.Height, settings.PrintableArea.Width)
            Else
                g.DrawRectangle(Pens.LightPink, settings.PrintableArea.Left, settings.PrintableArea.Top, settings.PrintableArea.Width, settings.PrintableArea.Height)
            End If

            ' プレビュー表示でない場合は、印刷可能面分を減らしておきます。
        Else
            ' On the printer the Graphics origin is at the corner of the printable area, not the
            ' paper edge. The hard margin is taken off the offsets so the table is still placed
            ' relative to the paper edge.
            If settings.Landscape = True Then
                MarginL -= settings.PrintableArea.Top
                MarginT -= settings.PrintableArea.Left
            Else
                MarginL -= settings.PrintableArea.Left
                MarginT -= settings.PrintableArea.Top
            End If

        End If
    End Sub

    ''' <summary>
    ''' Draws light gray cell guides: ColCountGrid + 1 vertical lines and RowCountGrid + 1
    ''' horizontal lines, so both outer edges are included. It uses the offsets and cell size set by
    ''' DrawPrintableArea for the current page.
    ''' </summary>
    Private Sub DrawGridLine(g As Graphics)
        ' プレビュー表示でない場合
        If PrintPreview = False Then
            ' 印刷ページが出力ページよりも手前の場合は印刷をスキップします。
            If MyPageCounter < PrintPageF Then
                Exit Sub
            End If

            ' 印刷ページが出力ページよりも後の場合は印刷をスキップします。
            If MyPageCounter > PrintPageT Then
                Exit Sub
            End If
        End If

        ' 内部マージンを含めて全体列数分のグリッド線を描画します。
        For iCol = 0 To ProjectPrint.Prn.ColCountGrid
            Dim x1 As Single = MarginL + GridSizeW * iCol
            Dim y1 As Single = MarginT
            Dim x2 As Single = x1
            Dim y2 As Single = MarginT + GridSizeH * ProjectPrint.Prn.RowCountGrid

            g.DrawLine(Pens.LightGray, x1, y1, x2, y2)
        Next

        ' 内部マージンを含めて全体行数分のグリッド線を描画します。
        For iRow = 0 To ProjectPrint.Prn.RowCountGrid
            Dim x1 As Single = MarginL
            Dim y1 As Single = MarginT + GridSizeH * iRow
            Dim x2 As Single = MarginL + GridSizeW * ProjectPrint.Prn.ColCountGrid
            Dim y2 As Single = y1

            g.DrawLine(Pens.LightGray, x1, y1, x2, y2)
        Next
    End Sub

    ''' <summary>
    ''' The title rectangle starts at the given cell and spans ColCountGrid columns and one row, so
    ''' a long title runs across the page rather than staying inside one cell.
    ''' </summary>
    Private Sub DrawTitleText(g As Graphics, colIndex As Integer, rowIndex As Integer, value As String)
        ' プレビュー表示でない場合
        If PrintPreview = False Then
            ' 印刷ページが出力ページよりも手前の場合は印刷をスキップします。
            If MyPageCounter < PrintPageF Then
                Exit Sub
            End If

            ' 印刷ページが出力ページよりも後の場合は印刷をスキップします。
            If MyPageCounter > PrintPageT Then
                Exit Sub
            End If
        End If

        ' 描画領域を定義します。
        Dim layoutRectangle As RectangleF = New RectangleF(GridSizeW * colIndex + MarginL, GridSizeH * rowIndex + MarginT, GridSizeW * ProjectPrint.Prn.ColCountGrid, GridSizeH)

        ' タイトル文字列を描画します。
        g.DrawString(value, TitleFont, Brushes.Black, layoutRectangle, StringFormatNear)
    End Sub

    ''' <summary>
    ''' The page-range check is repeated in each Draw method, so callers need not check it. The
    ''' rectangle is at least ColCountGrid columns wide and is placed so its aligned edge or its
    ''' centre falls on cell colIndex.
    ''' </summary>
    Private Sub DrawFieldText(g As Graphics, colIndex As Integer, rowIndex As Integer, sf As StringFormat, value As String)
        ' プレビュー表示でない場合
        If PrintPreview = False Then
            ' 印刷ページが出力ページよりも手前の場合は印刷をスキップします。
            If MyPageCounter < PrintPageF Then
                Exit Sub
            End If

            ' 印刷ページが出力ページよりも後の場合は印刷をスキップします。
            If MyPageCounter > PrintPageT Then
                Exit Sub
            End If
        End If

        Dim layoutRectangle As RectangleF

        ' 描画位置が左寄せの場合
        If sf.Alignment = StringAlignment.Near Then
            ' 描画領域を定義します。
            layoutRectangle = New RectangleF(GridSizeW * colIndex + MarginL, GridSizeH * rowIndex + MarginT, GridSizeW * ProjectPrint.Prn.ColCountGrid, GridSizeH)

            ' 描画位置が右よせの場合
        ElseIf sf.Alignment = StringAlignment.Far Then
            ' 描画領域を定義します。
            colIndex -= ProjectPrint.Prn.ColCountGrid - 1
            ' Far example: Waku with m³ (14 columns), colIndex 12 shifts to −1. The 14-column
            ' rectangle then ends at the right edge of column 12, and right-aligned text ends
            ' there.
            layoutRectangle = New RectangleF(GridSizeW * colIndex + MarginL, GridSizeH * rowIndex + MarginT, GridSizeW * ProjectPrint.Prn.ColCountGrid, GridSizeH)

            ' 描画位置が中寄せの場合
        ElseIf sf.Alignment = StringAlignment.Center Then
            ' 描画領域を定義します。
            colIndex -= ProjectPrint.Prn.ColCountGrid \ 2
            ' Centre example: 14 columns give a half of 7, so colIndex 5 shifts to −2 and the
            ' width is 15 columns. The rectangle runs from −2 to 13, and its middle is the middle
            ' of column 5.
            layoutRectangle = New RectangleF(GridSizeW * colIndex + MarginL, GridSizeH * rowIndex + MarginT, GridSizeW * (((ProjectPrint.Prn.ColCountGrid \ 2) * 2) + 1), GridSizeH)
        End If

        ' 項目文字列を描画します。
        g.DrawString(value, FieldFont, Brushes.Black, layoutRectangle, sf)
    End Sub

    ''' <summary>
    ''' Draws a black rule of width 1 with the given dash style along the bottom edge of row
    ''' rowIndex. The rule runs from the left edge of colIndex1 to the right edge of colIndex2, and
    ''' the pen it creates is disposed by Using.
    ''' </summary>
    Private Sub DrawFieldLine(g As Graphics, colIndex1 As Integer, colIndex2 As Integer, rowIndex As Integer, dash As Drawing2D.DashStyle)
        ' プレビュー表示でない場合
        If PrintPreview = False Then
            ' 印刷ページが出力ページよりも手前の場合は印刷をスキップします。
            If MyPageCounter < PrintPageF Then
                Exit Sub
            End If

            ' 印刷ページが出力ページよりも後の場合は印刷をスキップします。
            If MyPageCounter > PrintPageT Then
                Exit Sub
            End If
        End If

        ' 描画領域を定義します。
        Using pen As Pen = New Pen(Color.Black, 1.0F)
            pen.DashStyle = dash
            g.DrawLine(pen, GridSizeW * (colIndex1 + 0) + MarginL, GridSizeH * (rowIndex + 1) + MarginT, GridSizeW * (colIndex2 + 1) + MarginL, GridSizeH * (rowIndex + 1) + MarginT)
        End Using
    End Sub

    ''' <summary>
    ''' Same rule as the DashStyle overload, drawn with the caller's pen. The stock Pens.Black and
    ''' Pens.Gray passed in are left undisposed here.
    ''' </summary>
    Private Sub DrawFieldLine(g As Graphics, colIndex1 As Integer, colIndex2 As Integer, rowIndex As Integer, pen As Pen)
        ' プレビュー表示でない場合
        If PrintPreview = False Then
            ' 印刷ページが出力ページよりも手前の場合は印刷をスキップします。
            If MyPageCounter < PrintPageF Then
                Exit Sub
            End If

            ' 印刷ページが出力ページよりも後の場合は印刷をスキップします。
            If MyPageCounter > PrintPageT Then
                Exit Sub
            End If
        End If

        ' Example: colIndex1 0, colIndex2 13 and rowIndex 4 draw at 5 cells below MarginT, across
        ' 14 cells.
        g.DrawLine(pen, GridSizeW * (colIndex1 + 0) + MarginL, GridSizeH * (rowIndex + 1) + MarginT, GridSizeW * (colIndex2 + 1) + MarginL, GridSizeH * (rowIndex + 1) + MarginT)
    End Sub

#End Region

    ''' <summary>
    ''' Rebuilds ShuNameList, KouNameList and BuiNameList so they hold only names found in at least
    ''' one data file, reading both .PXAB and .PXAS files for every entry whatever the mode. Each
    ''' list gets a parallel Used list of False flags. AddNameListFromCsv marks found names True or
    ''' appends new names with True, keeping the indexes aligned, and names still False at the end
    ''' are removed.
    ''' </summary>
    Public Sub AddNameList() ' ★複数工区指定時での、印刷データ文字列格納配列への加算処理はここから★

        ' The Used lists must be emptied first, because they are rebuilt index by index in step
        ' with the current name lists.
        PrintProject.ShuNameUsed.Clear()
        PrintProject.KouNameUsed.Clear()
        PrintProject.BuiNameUsed.Clear()

        ' プロジェクト名前リスト（集計時に使用した全ての項目）の項目数分、集計に使用したかの初期値(False)をプロジェクトの種類使用したか配列に追加します。
        ' 種類名前リストを処理します。
        For iShu = 0 To PrintProject.ShuNameList.Count - 1
            PrintProject.ShuNameUsed.Add(False)
        Next

        ' 工区名前リスト（集計時に使用した全ての項目）の項目数分、集計に使用したかの初期値(False)をプロジェクトの種類使用したか配列に追加します。
        ' 工区名前リストを処理します。
        For iKou = 0 To PrintProject.KouNameList.Count - 1
            PrintProject.KouNameUsed.Add(False)
        Next

        ' 部位名前リスト（集計時に使用した全ての項目）の項目数分、集計に使用したかの初期値(False)をプロジェクトの種類使用したか配列に追加します。
        ' 部位名前リストを処理します。
        For iBui = 0 To PrintProject.BuiNameList.Count - 1
            PrintProject.BuiNameUsed.Add(False)
        Next

        ' 建屋・その他のCSVファイルへのパス(拡張子まで)を作成、CSVより実際に集計した項目名を表に追加、集計に使用したかを判定します。
        ' すべての建屋資料ファイルについて処理します。
        For iFloor = 0 To PrintProject.FloorList.Count - 1
            Dim floorFileNameKey As String = PrintProject.FloorList(iFloor).PathValue
            Dim floorFileName As String

            If String.IsNullOrEmpty(floorFileNameKey) Then
                Continue For
            End If

            ' A missing file of either kind is ignored by AddNameListFromCsv, so an entry with
            ' only one kind still contributes its names.
            floorFileName = IO.Path.GetDirectoryName(floorFileNameKey) + "\" + IO.Path.GetFileNameWithoutExtension(floorFileNameKey)

            Call AddNameListFromCsv(floorFileName & ".PXAB")
            Call AddNameListFromCsv(floorFileName & ".PXAS")
        Next

        ' すべてのその他資料ファイルについて処理します。
        For iFloor = 0 To PrintProject.CrudeList.Count - 1
            Dim floorFileNameKey As String = PrintProject.CrudeList(iFloor).PathValue
            Dim floorFileName As String

            If String.IsNullOrEmpty(floorFileNameKey) Then
                Continue For
            End If

            floorFileName = IO.Path.GetDirectoryName(floorFileNameKey) + "\" + IO.Path.GetFileNameWithoutExtension(floorFileNameKey)

            Call AddNameListFromCsv(floorFileName & ".PXAB")
            Call AddNameListFromCsv(floorFileName & ".PXAS")
        Next

        ' 集計で使用した種類より、種類を逆順に関数外で印刷に使用する項目としては不要な項目を削除します（どの工区でも使用しなかった項目を削除）
        For iShu = PrintProject.ShuNameUsed.Count - 1 To 0 Step -1
            ' Walking from the end keeps RemoveAt from shifting indexes not yet checked. The Used
            ' lists are not trimmed; the next call clears them.
            If Not PrintProject.ShuNameUsed(iShu) Then
                PrintProject.ShuNameList.RemoveAt(iShu)
            End If
        Next

        ' 集計で使用した工区より、種類を逆順に関数外で印刷に使用する項目としては不要な項目を削除する（どの工区でも使用しなかった項目を削除）
        For iKou = PrintProject.KouNameUsed.Count - 1 To 0 Step -1
            If Not PrintProject.KouNameUsed(iKou) Then
                PrintProject.KouNameList.RemoveAt(iKou)
            End If
        Next

        ' 集計で利用した部位より、種類を逆順に関数外で印刷に使用する項目としては不要な項目を削除する（どの工区でも使用しなかった項目を削除）
        For iBui = PrintProject.BuiNameUsed.Count - 1 To 0 Step -1
            If Not PrintProject.BuiNameUsed(iBui) Then
                PrintProject.BuiNameList.RemoveAt(iBui)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Reads one tab-delimited file: its first line supplies type names, and the remaining lines
    ''' supply area and element names.
    ''' </summary>
    Private Sub AddNameListFromCsv(ByVal csvFileName As String)
        Dim csvParser As FileIO.TextFieldParser
        Dim csvLine As String()
        Dim csvString As String

        If Not IO.File.Exists(csvFileName) Then
            Exit Sub
        End If

        Dim iCol As Integer, shuIndex As Integer, kouIndex As Integer, buiIndex As Integer

        ' ヘッダーレコードを読み込みます。
        csvParser = New FileIO.TextFieldParser(csvFileName, System.Text.Encoding.Default)
        csvParser.TextFieldType = FileIO.FieldType.Delimited
        csvParser.Delimiters = New String() {vbTab}
        csvParser.HasFieldsEnclosedInQuotes = True
        csvParser.TrimWhiteSpace = True

        ' １行目は名称の行です。
        Do While Not csvParser.EndOfData
            ' １行目読み込み
            csvLine = csvParser.ReadFields()

            ' 種類名前リストを行います。
            For iCol = 0 To ProjectPrint.Prn.Waku.ColCountDetail - 1

                ' 種類名称行内の種類項目数を越える場合はスキップします。
                If csvLine.Count <= ProjectPrint.Csv.ColIndexDetail + iCol Then
                    ' Header fields 2 to 11 are read as type names. A name is added only while
                    ' ShuNameList has fewer than ten entries, and that count includes names
                    ' AddNameList will later prune as unused. A refused name gets no type column
                    ' in any sum.
                    Continue For
                End If

                ' 種類名前がない場合はスキップします。
                csvString = csvLine(ProjectPrint.Csv.ColIndexDetail + iCol)
                If String.IsNullOrEmpty(csvString) Then
                    Continue For
                End If

                ' 種類名前リストから種類名を検索します。
                shuIndex = PrintProject.ShuNameList.IndexOf(csvString)

                ' 種類名前リストに含まれていない場合は、名前を追加します。
                If shuIndex < 0 Then
                    ' 種類名称が規定数内の場合
                    If PrintProject.ShuNameList.Count < ProjectPrint.Prn.Waku.ColCountDetail Then
                        PrintProject.ShuNameList.Add(csvString)
                        PrintProject.ShuNameUsed.Add(True)
                    End If
                Else
                    ' すでに種類に含まれている場合は使用フラグを設定
                    PrintProject.ShuNameUsed(shuIndex) = True
                End If
            Next

            ' 行内の種類以降にデータがある場合（=m3有り資料の1行目）
            If csvLine.Count > ProjectPrint.Csv.ColIndexM3 Then
                ' PrintM3 is shared by every file read, so one file with m³ turns the m³ column on
                ' for the whole run.
                PrintM3 = True
            End If

            ' 種類名称行内最終列が"立米"の場合
            If csvLine(csvLine.Count - 1) = "立米" Then
                PrintM3 = True
            End If

            ' 名称の行は１行目のみです。
            Exit Do
        Loop

        ' Detail line(第二行目以降)
        Do While Not csvParser.EndOfData
            ' ２行目以降に工区と部位については建屋関連項目名集計資料にあるか判定します。
            ' 工区も部位も空値であればスキップします。
            csvLine = csvParser.ReadFields()

            ' csvline.count=1 for M2 total line

            ' 工区列内の工区名確認(2列目)
            If csvLine.Count > ProjectPrint.Csv.ColIndexArea Then
                ' Lines with at most one field, such as the m² total line, are passed over. Areas
                ' are capped at eleven, as types are at ten; element names have no cap.
                csvString = csvLine(ProjectPrint.Csv.ColIndexArea)

                ' 工区名がある場合は
                If Not String.IsNullOrEmpty(csvString) Then
                    '工区名を工区リストに含まれているか検索します。
                    kouIndex = PrintProject.KouNameList.IndexOf(csvString)

                    ' 工区リストに含まれていない場合は、名前を追加します。
                    If kouIndex < 0 Then
                        If PrintProject.KouNameList.Count < ProjectPrint.Prn.Koku.ColCountDetail Then
                            PrintProject.KouNameList.Add(csvString)
                            PrintProject.KouNameUsed.Add(True)
                        End If
                    Else
                        ' すでに工区に含まれている場合は使用フラグを設定
                        PrintProject.KouNameUsed(kouIndex) = True
                    End If
                End If

                ' 部位名列内の部位名確認
                csvString = csvLine(ProjectPrint.Csv.ColIndexElement)
                ' 部位名がある場合は
                If Not String.IsNullOrEmpty(csvString) Then
                    ' 部位名リストから部位を検索します。
                    buiIndex = PrintProject.BuiNameList.IndexOf(csvString)
                    ' 部位リストに含まれていない場合は、追加します。
                    If buiIndex < 0 Then
                        ' Elements are appended in the order they are first met, and CompareDetail
                        ' later sorts element rows by this order.
                        PrintProject.BuiNameList.Add(csvString)
                        ' In order to compatible with print and name search
                        PrintProject.BuiNameUsed.Add(True)
                    Else
                        ' すでに部位に含まれている場合は使用フラグを設定
                        PrintProject.BuiNameUsed(buiIndex) = True
                    End If
                End If
            End If
        Loop

        ' 後処理を行います。
        csvParser.Close()

    End Sub

    ''' <summary>
    ''' Adds one file's values into MyOutputDataList for the type modes. Each data line adds to
    ''' three rows: its floor and element, the floor's subtotal (empty element) and the grand total
    ''' (all keys empty). Subtotals and the total therefore need no later pass.
    ''' </summary>
    Private Sub AddCollectionFromCsvWaku(floorOrder As String, floorName As String, csvFileName As String)

        Dim csvParser As FileIO.TextFieldParser
        Dim csvLine As String()

        Dim csvLineHead As String() ' ヘッダレコード
        Dim shuStartIndex As Integer ' 種類数が可変の場合の開始インデックス
        Dim csvM3 As Boolean ' この資料に立米列があるか

        Dim outputDetail As OutputData

        ' 印刷を始める前にヘッダーレコードを読み込みます。
        csvParser = New FileIO.TextFieldParser(csvFileName, System.Text.Encoding.Default)
        csvParser.TextFieldType = FileIO.FieldType.Delimited
        csvParser.Delimiters = New String() {vbTab}
        csvParser.HasFieldsEnclosedInQuotes = True
        csvParser.TrimWhiteSpace = True

        csvLineHead = Nothing
        shuStartIndex = 0

        ' An empty file leaves csvLineHead Nothing, and the data loop below never runs.
        If Not csvParser.EndOfData Then
            csvLineHead = csvParser.ReadFields()

            ' The header sets where the type columns end. With an m3 column (found as
            ' AddNameListFromCsv finds it), shuStartIndex is 14 minus the header field count, so
            ' types run from column 2 to Count-2 and m3 is the last column. Example: 10 fields
            ' gives 4, types in columns 2..8 and m3 in column 9. Without it, it is 15 minus Count,
            ' so every column from 2 to Count-1 is a type. PrintM3 covers every file, so each
            ' file's own header decides.
            csvM3 = csvLineHead.Count > ProjectPrint.Csv.ColIndexM3 OrElse csvLineHead(csvLineHead.Count - 1) = "立米"
            If csvM3 Then
                ' csvparser.count=1 for M2 total line
                shuStartIndex = ProjectPrint.Csv.ColIndexM3 - csvLineHead.Count + 1
            Else
                shuStartIndex = ProjectPrint.Csv.ColIndexM3 - csvLineHead.Count + 2
            End If
        End If

        '１行ずつ読み込んで最終行まで繰り返す
        Do While Not csvParser.EndOfData
            Dim iCol As Integer
            Dim iShu As Integer
            ' Each file column is mapped by its header name to an index in ShuNameList, so files
            ' that list types in different orders still add into the same print column. A header
            ' name missing from the list adds to no row.
            Dim iVal As Decimal

            '１行読み込む
            csvLine = csvParser.ReadFields()
            ' The m2 total line holds a single field and is skipped, as in AddNameListFromCsv.
            If csvLine.Count <= ProjectPrint.Csv.ColIndexArea Then Continue Do

            ' 階層データを取得します。
            outputDetail = MyOutputDataList.GetDetail(floorOrder, floorName, csvLine(ProjectPrint.Csv.ColIndexElement))

            ' 小計データを取得します。
            Dim myFloorDetail As OutputData = MyOutputDataList.GetDetail(floorOrder, floorName, String.Empty)

            ' 合計データを取得します。
            Dim myOutputSummary As OutputData = MyOutputDataList.GetDetail(String.Empty, String.Empty, String.Empty)

            ' 既に作成してあるリストに1行ずつ加算してゆく
            ' 行の明細列数（列ループ変数）末列まで繰り返す
            For iCol = 0 To (ProjectPrint.Csv.ColCountDetail - shuStartIndex) - IIf(csvM3, 2, 0)
                ' 種類名前リスト内の種類列数（種類ループ変数）末列まで繰り返す
                iShu = PrintProject.ShuNameList.IndexOf(csvLineHead(ProjectPrint.Csv.ColIndexDetail + iCol))

                ' 種類に含まれる場合は計上対象に
                If iShu >= 0 Then
                    ' 1つの値にする
                    iVal = csvLine(ProjectPrint.Csv.ColIndexDetail + iCol)

                    ' 階層と部位のデータに値を加算して保存する
                    outputDetail.M2Value(iShu) += iVal

                    ' M2(階層の面積合計)
                    outputDetail.M2Total += iVal

                    ' Save Summary M2 by Shu
                    myFloorDetail.M2Value(iShu) += iVal
                    myFloorDetail.M2Total += iVal

                    ' Summary M2 by Shu
                    myOutputSummary.M2Value(iShu) += iVal
                    myOutputSummary.M2Total += iVal
                End If

            Next

            ' M3(階層の立米)
            If csvM3 And csvLine.Count > ProjectPrint.Csv.ColIndexM3 - shuStartIndex Then
                ' The m³ field is the header's last field (13 − shuStartIndex); a data line too
                ' short to reach it adds no m³.
                outputDetail.M3Value += CDbl(csvLine(ProjectPrint.Csv.ColIndexM3 - shuStartIndex))
                myFloorDetail.M3Value += CDbl(csvLine(ProjectPrint.Csv.ColIndexM3 - shuStartIndex))
                myOutputSummary.M3Value += CDbl(csvLine(ProjectPrint.Csv.ColIndexM3 - shuStartIndex))
            End If

        Loop

        ' 後処理を行います。
        csvParser.Close()

    End Sub

    ''' <summary>
    ''' Adds one file's values for the area modes in two ways. In MyOutputDataList the value columns
    ''' are areas, and all type columns of a line are added into its area's column. In
    ''' MyOutputKokuList(iKoku) the value columns are types, as in the Waku reader. Lines whose area
    ''' is not in KouNameList, including an empty area, are left out of both.
    ''' </summary>
    Private Sub AddCollectionFromCsvKoku(floorOrder As String, floorName As String, csvFileName As String)

        Dim csvParser As FileIO.TextFieldParser
        Dim csvLine As String()

        Dim csvLineHead As String() ' ヘッダレコード
        Dim shuStartIndex As Integer ' 種類数が可変の場合の開始インデックス
        Dim csvM3 As Boolean ' この資料に立米列があるか

        Dim iKoku As Integer

        Dim outputDetail As OutputData
        Dim outputKokuDetail As OutputData

        ' 印刷を始める前にヘッダーレコードを読み込みます。
        csvParser = New FileIO.TextFieldParser(csvFileName, System.Text.Encoding.Default)
        csvParser.TextFieldType = FileIO.FieldType.Delimited
        csvParser.Delimiters = New String() {vbTab}
        csvParser.HasFieldsEnclosedInQuotes = True
        csvParser.TrimWhiteSpace = True

        csvLineHead = Nothing
        shuStartIndex = 0

        If Not csvParser.EndOfData Then
            csvLineHead = csvParser.ReadFields()

            ' Same header rule as AddCollectionFromCsvWaku: the header fixes how many type fields
            ' each line has and where its m³ field sits.
            csvM3 = csvLineHead.Count > ProjectPrint.Csv.ColIndexM3 OrElse csvLineHead(csvLineHead.Count - 1) = "立米"
            If csvM3 Then
                shuStartIndex = ProjectPrint.Csv.ColIndexM3 - csvLineHead.Count + 1
            Else
                shuStartIndex = ProjectPrint.Csv.ColIndexM3 - csvLineHead.Count + 2
            End If
        End If

        '１行ずつ読み込んで最終行まで繰り返す
        Do While Not csvParser.EndOfData
            Dim iCol As Integer
            Dim iShu As Integer

            '１行読み込む
            csvLine = csvParser.ReadFields()
            ' The m2 total line holds a single field and is skipped, as in AddNameListFromCsv.
            If csvLine.Count <= ProjectPrint.Csv.ColIndexArea Then Continue Do

            ' 工区を検索します。
            iKoku = PrintProject.KouNameList.IndexOf(csvLine(ProjectPrint.Csv.ColIndexArea))

            ' 工区に含まれている場合は計上対象にします。
            If iKoku >= 0 Then

                ' 階層データを取得します。
                outputDetail = MyOutputDataList.GetDetail(floorOrder, floorName, csvLine(ProjectPrint.Csv.ColIndexElement))

                ' 小計データを取得します。
                Dim myFloorDetail As OutputData = MyOutputDataList.GetDetail(floorOrder, floorName, String.Empty)

                ' 合計データを取得します。
                Dim myOutputSummary As OutputData = MyOutputDataList.GetDetail(String.Empty, String.Empty, String.Empty)

                ' 既に作成してあるリストに1行ずつ加算してゆく
                ' 行の明細列数（列ループ変数）末列まで繰り返す
                For iCol = 0 To (ProjectPrint.Csv.ColCountDetail - shuStartIndex) - IIf(csvM3, 2, 0)

                    ' Unlike the per-area pass below, this sum takes every type column of the
                    ' line, whether or not it is listed in ShuNameList. Example: a 1F wall line in
                    ' area 0 with type values 2 and 3 adds 5 to M2Value(0) and to M2Total of its
                    ' element, subtotal and total rows.
                    outputDetail.M2Value(iKoku) = outputDetail.M2Value(iKoku) + CDbl(csvLine(ProjectPrint.Csv.ColIndexDetail + iCol))
                    outputDetail.M2Total = outputDetail.M2Total + CDbl(csvLine(ProjectPrint.Csv.ColIndexDetail + iCol))

                    myFloorDetail.M2Value(iKoku) = myFloorDetail.M2Value(iKoku) + CDbl(csvLine(ProjectPrint.Csv.ColIndexDetail + iCol))
                    myFloorDetail.M2Total = myFloorDetail.M2Total + CDbl(csvLine(ProjectPrint.Csv.ColIndexDetail + iCol))

                    myOutputSummary.M2Value(iKoku) = myOutputSummary.M2Value(iKoku) + CDbl(csvLine(ProjectPrint.Csv.ColIndexDetail + iCol))
                    myOutputSummary.M2Total = myOutputSummary.M2Total + CDbl(csvLine(ProjectPrint.Csv.ColIndexDetail + iCol))

                Next

                ' M3(階層の立米)
                If csvM3 And csvLine.Count > ProjectPrint.Csv.ColIndexM3 - shuStartIndex Then
                    outputDetail.M3Value = outputDetail.M3Value + CDbl(csvLine(ProjectPrint.Csv.ColIndexM3 - shuStartIndex))
                    myFloorDetail.M3Value = myFloorDetail.M3Value + CDbl(csvLine(ProjectPrint.Csv.ColIndexM3 - shuStartIndex))
                    myOutputSummary.M3Value = myOutputSummary.M3Value + CDbl(csvLine(ProjectPrint.Csv.ColIndexM3 - shuStartIndex))
                End If

                ' 工区データを取得します。
                outputKokuDetail = MyOutputKokuList(iKoku).GetDetail(floorOrder, floorName, csvLine(ProjectPrint.Csv.ColIndexElement))

                ' 工区小計データを取得します。
                Dim myKokuFloorDetail As OutputData = MyOutputKokuList(iKoku).GetDetail(floorOrder, floorName, String.Empty)

                ' 工区合計データを取得します。
                Dim myKokuOutputSummary As OutputData = MyOutputKokuList(iKoku).GetDetail(String.Empty, String.Empty, String.Empty)

                ' 行の明細列数（列ループ変数）末列まで繰り返す
                For iCol = 0 To (ProjectPrint.Csv.ColCountDetail - shuStartIndex) - IIf(csvM3, 2, 0)
                    ' 種類名前リスト内の種類列数（種類ループ変数）末列まで繰り返す
                    iShu = PrintProject.ShuNameList.IndexOf(csvLineHead(ProjectPrint.Csv.ColIndexDetail + iCol))

                    ' 種類に含まれる場合は計上対象にします。
                    If iShu >= 0 Then
                        ' The per-area rows use the same floor, subtotal and total keys as the
                        ' main list, so each area's pages sort and print the same way.
                        outputKokuDetail.M2Value(iShu) = outputKokuDetail.M2Value(iShu) + CDbl(csvLine(ProjectPrint.Csv.ColIndexDetail + iCol))
                        outputKokuDetail.M2Total = outputKokuDetail.M2Total + CDbl(csvLine(ProjectPrint.Csv.ColIndexDetail + iCol))

                        myKokuFloorDetail.M2Value(iShu) = myKokuFloorDetail.M2Value(iShu) + CDbl(csvLine(ProjectPrint.Csv.ColIndexDetail + iCol))
                        myKokuFloorDetail.M2Total = myKokuFloorDetail.M2Total + CDbl(csvLine(ProjectPrint.Csv.ColIndexDetail + iCol))

                        myKokuOutputSummary.M2Value(iShu) = myKokuOutputSummary.M2Value(iShu) + CDbl(csvLine(ProjectPrint.Csv.ColIndexDetail + iCol))
                        myKokuOutputSummary.M2Total = myKokuOutputSummary.M2Total + CDbl(csvLine(ProjectPrint.Csv.ColIndexDetail + iCol))
                    End If
                Next

                ' The same m³ amount also goes to the area's own rows, although PrintPage no
                ' longer draws m³ once it reaches the per-area pages.
                If csvM3 And csvLine.Count > ProjectPrint.Csv.ColIndexM3 - shuStartIndex Then
                    outputKokuDetail.M3Value = outputKokuDetail.M3Value + CDbl(csvLine(ProjectPrint.Csv.ColIndexM3 - shuStartIndex))
                    myKokuFloorDetail.M3Value = myKokuFloorDetail.M3Value + CDbl(csvLine(ProjectPrint.Csv.ColIndexM3 - shuStartIndex))
                    myKokuOutputSummary.M3Value = myKokuOutputSummary.M3Value + CDbl(csvLine(ProjectPrint.Csv.ColIndexM3 - shuStartIndex))
                End If

            End If
        Loop

        ' 後処理を行います。
        csvParser.Close()
    End Sub


#Region " 比較処理（プライベート） "

    ''' <summary>
    ''' Sort order for detail rows. A row with an empty FloorOrder (the grand total) goes after any
    ''' row that has one. Otherwise FloorOrder becomes a rank once its digits are removed: G n → 100
    ''' + n, D → 200, B n → 400 − n, F n → 400 + n, P n → 500 + n, 雑工事 → 600, anything else 900.
    ''' Example: B2 is 398, B1 399, F1 401 and F10 410, so basements run deepest first and floors
    ''' rise numerically.
    ''' </summary>
    Private Function CompareDetail(data1 As OutputData, data2 As OutputData) As Integer
        ' 第一キーは階層の表示順序（階層でないデータ「合計」は最後尾）
        ' 階層順序の大きさを数値化します。
        Dim iOrder1 As Integer
        Dim iOrder2 As Integer

        If String.IsNullOrEmpty(data1.FloorOrder) AndAlso Not String.IsNullOrEmpty(data2.FloorOrder) Then
            Return 1
        ElseIf String.IsNullOrEmpty(data2.FloorOrder) AndAlso Not String.IsNullOrEmpty(data1.FloorOrder) Then
            Return -1
        End If

        Select Case System.Text.RegularExpressions.Regex.Replace(data1.FloorOrder, "[0-9]", "")
            Case "G"
                ' The digits must follow the letter; the pattern captures them as the numeric part
                ' of the rank.
                Dim pattern As String = "^G(?<value>\d+?)$"
                Dim regex As New System.Text.RegularExpressions.Regex(pattern, System.Text.RegularExpressions.RegexOptions.Singleline)
                iOrder1 = 100 + CDbl(regex.Match(data1.FloorOrder).Groups("value").Value)
            Case "D"
                iOrder1 = 200
            Case "B"
                Dim pattern As String = "^B(?<value>\d+?)$"
                Dim regex As New System.Text.RegularExpressions.Regex(pattern, System.Text.RegularExpressions.RegexOptions.Singleline)
                iOrder1 = 400 - CDbl(regex.Match(data1.FloorOrder).Groups("value").Value)
            Case "F"
                Dim pattern As String = "^F(?<value>\d+?)$"
                Dim regex As New System.Text.RegularExpressions.Regex(pattern, System.Text.RegularExpressions.RegexOptions.Singleline)
                iOrder1 = 400 + CDbl(regex.Match(data1.FloorOrder).Groups("value").Value)
            Case "P"
                Dim pattern As String = "^P(?<value>\d+?)$"
                Dim regex As New System.Text.RegularExpressions.Regex(pattern, System.Text.RegularExpressions.RegexOptions.Singleline)
                iOrder1 = 500 + CDbl(regex.Match(data1.FloorOrder).Groups("value").Value)
            Case "雑工事"
                iOrder1 = 600
            Case Else
                iOrder1 = 900
        End Select

        ' Same ranking applied to the second row.
        Select Case System.Text.RegularExpressions.Regex.Replace(data2.FloorOrder, "[0-9]", "")
            Case "G"
                Dim pattern As String = "^G(?<value>\d+?)$"
                Dim regex As New System.Text.RegularExpressions.Regex(pattern, System.Text.RegularExpressions.RegexOptions.Singleline)
                iOrder2 = 100 + CDbl(regex.Match(data2.FloorOrder).Groups("value").Value)
            Case "D"
                iOrder2 = 200
            Case "B"
                Dim pattern As String = "^B(?<value>\d+?)$"
                Dim regex As New System.Text.RegularExpressions.Regex(pattern, System.Text.RegularExpressions.RegexOptions.Singleline)
                iOrder2 = 400 - CDbl(regex.Match(data2.FloorOrder).Groups("value").Value)
            Case "F"
                Dim pattern As String = "^F(?<value>\d+?)$"
                Dim regex As New System.Text.RegularExpressions.Regex(pattern, System.Text.RegularExpressions.RegexOptions.Singleline)
                iOrder2 = 400 + CDbl(regex.Match(data2.FloorOrder).Groups("value").Value)
            Case "P"
                Dim pattern As String = "^P(?<value>\d+?)$"
                Dim regex As New System.Text.RegularExpressions.Regex(pattern, System.Text.RegularExpressions.RegexOptions.Singleline)
                iOrder2 = 500 + CDbl(regex.Match(data2.FloorOrder).Groups("value").Value)
            Case "雑工事"
                iOrder2 = 600
            Case Else
                iOrder2 = 900
        End Select

        ' 階層の大小で判定し、大小がある場合は大小を返します。
        If iOrder1 <> iOrder2 Then
            Return iOrder1 - iOrder2
        End If
        ' Floors of one rank, such as two crude items at 900, are kept apart by name.
        If data1.FloorName <> data2.FloorName Then
            Return String.CompareOrdinal(data1.FloorName, data2.FloorName)
        End If

        ' ２番目のキーは部位（部位なし（小計・合計）を後に、名称順）
        ' 同一階層内で第２キー（部位）で比較するため、小計、合計の順に並ぶ.
        ' 階層でないか部位でないデータ「合計」は最後尾、「小計」も最後尾に
        If String.IsNullOrEmpty(data1.ElementName) AndAlso Not String.IsNullOrEmpty(data2.ElementName) Then
            ' Within one floor, element rows come before the subtotal, which has an empty element.
            ' Element rows follow BuiNameList order, and a name not in that list gets −1 and sorts
            ' first.
            Return 1
        ElseIf String.IsNullOrEmpty(data2.ElementName) AndAlso Not String.IsNullOrEmpty(data1.ElementName) Then
            Return -1
        End If

        ' 大小がある場合は大小を返します。
        Return PrintProject.BuiNameList.IndexOf(data1.ElementName) - PrintProject.BuiNameList.IndexOf(data2.ElementName)
    End Function

#End Region

End Class
