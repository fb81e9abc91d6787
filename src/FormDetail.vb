' Shows one project's details in a form with two grids, each row tied to a data file, and launches
' an external program against that data. It also builds a custom print preview, and can hand the
' project to a viewer process through a temporary XML file. The project object passed to the
' constructor is shared state: the form reads it in LoadProject and writes back to it on
' double-click, on close and from the memo box. For printing, BtnPrint_Click sets up
' PrintDocumentProject and opens the preview. The document's BeginPrint, PrintPage and EndPrint
' events then pass the work to a ProjectPrint instance. The replacement toolbar buttons drive the
' preview's built-in items by their position in the toolbar.
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports System.Text
Imports System.IO
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.Text.RegularExpressions

''' <summary>
''' Form owning a Project reference and its settings; MyProjectSetting must be loaded before
''' LoadProject runs, and MyProjectPrint before any print or preview event fires.
''' </summary>
Public Class FormDetail

#Region " 列挙、定数、集計関数 "
    '列挙体・定数  
    Private Enum ColumnIndexType
        名称
        パス
        階高
        基準高
    End Enum
    '定数定義
    Private Const DoubleQuotation As String = """"
    ''' <summary>
    ''' Passed to CommonGui.JustGridView for the floor grid; the crude grid uses DISPLAY_CRUDE
    ''' instead, and both are used again after every reload in LoadProject.
    ''' </summary>
    Private Const DISPLAY_FLOOR As Integer = 10   'ファイル表示
    Private Const DISPLAY_CRUDE As Integer = 1    '躯体・積算
    ''' <summary>
    ''' Opens a handle to a named printer; GetPrinterInfo pairs each successful call with
    ''' ClosePrinter in a Finally block.
    ''' </summary>
    <DllImport("winspool.drv", CharSet:=CharSet.Auto, SetLastError:=True)>
        Private Shared Function OpenPrinter(pPrinterName As String, ByRef hPrinter As IntPtr, pDefault As IntPtr) As Boolean
    End Function

    ''' <summary>
    ''' Releases the handle obtained from OpenPrinter; called unconditionally in GetPrinterInfo's
    ''' Finally.
    ''' </summary>
    <DllImport("winspool.drv", SetLastError:=True)>
    Private Shared Function ClosePrinter(hPrinter As IntPtr) As Boolean
    End Function

    ''' <summary>
    ''' Called twice by GetPrinterInfo: first with a null buffer and size 0 to learn the required
    ''' size in pcbNeeded, then with a buffer of that size to receive the data.
    ''' </summary>
    <DllImport("winspool.drv", SetLastError:=True)> _
    Private Shared Function GetPrinter(ByVal hPrinter As IntPtr, _
                                       ByVal dwLevel As Integer, _
                                       ByVal pPrinter As IntPtr, _
                                       ByVal cbBuf As Integer, _
                                       ByRef pcbNeeded As Integer) As Boolean
    End Function

    ''' <summary>
    ''' Sequential layout mirroring the level-2 printer record, so Marshal.PtrToStructure can read
    ''' it straight from the buffer filled by GetPrinter; field order must not change.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Auto)> _
    Public Structure PRINTER_INFO_2
        Public pServerName As String ' servers name
        Public pPrinterName As String ' printers name
        Public pShareName As String ' shared name
        Public pPortName As String ' port
        Public pDriverName As String ' driver
        Public pComment As String ' comment/description
        Public pLocation As String ' location
        Public pDevMode As IntPtr ' Default Printing Settings
        Public pSepFile As String
        Public pPrintProcessor As String ' Print Procerror
        Public pDatatype As String ' Default type
        Public pParameters As String
        Public pSecurityDescriptor As IntPtr
        Public Attributes As UInt32
        Public Priority As UInt32
        Public DefaultPriority As UInt32
        Public StartTime As UInt32
        Public UntilTime As UInt32
        Public Status As UInt32
        Public cJobs As UInt32
        Public AveragePPM As UInt32
    End Structure
    ' Printer Status
    Public Const PRINTER_STATUS_BUSY As Integer = 512
    ''' <summary>
    ''' Printer status values are single-bit flags meant to be tested with And against
    ''' PRINTER_INFO_2.Status, since several can be set at once.
    ''' </summary>
    Public Const PRINTER_STATUS_DOOR_OPEN As Integer = 4194304
    Public Const PRINTER_STATUS_ERROR As Integer = 2
    Public Const PRINTER_STATUS_INITIALIZING As Integer = 32768
    Public Const PRINTER_STATUS_IO_ACTIVE As Integer = 256
    Public Const PRINTER_STATUS_MANUAL_FEED As Integer = 32
    Public Const PRINTER_STATUS_NO_TONER As Integer = 262144
    Public Const PRINTER_STATUS_NOT_AVAILABLE As Integer = 4096
    Public Const PRINTER_STATUS_OFFLINE As Integer = 128
    Public Const PRINTER_STATUS_OUT_OF_MEMORY As Integer = 2097152
    Public Const PRINTER_STATUS_OUTPUT_BIN_FULL As Integer = 2048
    Public Const PRINTER_STATUS_PAGE_PUNT As Integer = 524288
    Public Const PRINTER_STATUS_PAPER_JAM As Integer = 8
    Public Const PRINTER_STATUS_PAPER_OUT As Integer = 16
    Public Const PRINTER_STATUS_PAPER_PROBLEM As Integer = 64
    Public Const PRINTER_STATUS_PAUSED As Integer = 1
    Public Const PRINTER_STATUS_PENDING_DELETION As Integer = 4
    Public Const PRINTER_STATUS_PRINTING As Integer = 1024
    Public Const PRINTER_STATUS_PROCESSING As Integer = 16384
    Public Const PRINTER_STATUS_TONER_LOW As Integer = 131072
    Public Const PRINTER_STATUS_USER_INTERVENTION As Integer = 1048576
    Public Const PRINTER_STATUS_WAITING As Integer = 8192
    Public Const PRINTER_STATUS_WARMING_UP As Integer = 65536

    ' Print Job Status
    Public Const JOB_STATUS_PAUSED As Integer = 1
    ''' <summary>
    ''' Job status values are likewise single-bit flags, combined in one status word and tested
    ''' individually with And.
    ''' </summary>
    Public Const JOB_STATUS_ERROR As Integer = 2
    Public Const JOB_STATUS_DELETING As Integer = 4
    Public Const JOB_STATUS_SPOOLING As Integer = 8
    Public Const JOB_STATUS_PRINTING As Integer = 16
    Public Const JOB_STATUS_OFFLINE As Integer = 32
    Public Const JOB_STATUS_PAPEROUT As Integer = 64
    Public Const JOB_STATUS_PRINTED As Integer = 128
    Public Const JOB_STATUS_DELETED As Integer = 256
    Public Const JOB_STATUS_BLOCKED_DEVQ As Integer = 512
    Public Const JOB_STATUS_USER_INTERVENTION As Integer = 1024
    Public Const JOB_STATUS_RESTART As Integer = 2048

#End Region

#Region "メンバー変数"
    ' Project 
    Private IsShown As Boolean = False
    ''' <summary>
    ''' The project being shown and edited; the form writes Memo, Closed and row PathValue back into
    ''' this same object rather than a copy.
    ''' </summary>
    Private MyProject As Project
    '設定情報
    Private MyProjectSetting As ProjectSetting
    Private MyProjectPrint As ProjectPrint
#End Region

    ''' <summary>
    ''' Stores the project before InitializeComponent so the Load handler can read it; nothing else
    ''' is set up until Load.
    ''' </summary>
    Public Sub New(myProject As Project)

        Me.MyProject = myProject
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
    End Sub
#Region "フォームロード"

    ''' <summary>
    ''' Order matters: grids are prepared first, then settings are loaded because LoadProject uses
    ''' MyProjectSetting to check the executable path, and ProjectPrint is created last from the
    ''' same project.
    ''' </summary>
    Private Sub FormDetail_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'バージョン、階、工区情報を表示する
        CommonGui.SetWindowLocation(Me)
        'コントロールの初期化
        CommonGui.ClearControlsContents(Me.Controls)
        'データグリッドの準備
        Call InitDataGridFloor()
        Call InitDataGridCrude()
        '設定情報取得
        MyProjectSetting = ProjectIO.LoadSetting()
        '値の表示
        Call LoadProject()
        MyProjectPrint = New ProjectPrint(MyProject)
    End Sub

    ''' <summary>
    ''' IsShown turns true only once the form is visible; SelectNextControl with the form as start
    ''' picks the first tab-stop control so focus lands predictably.
    ''' </summary>
    Private Sub FormDetail_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        IsShown = True
        'SelectNextControl関数で最初のコントロールを選択する
        Me.SelectNextControl(Me, True, True, True, True)
    End Sub

    ''' <summary>
    ''' Copies the memo text back into the project on any kind of close, so edits are kept even when
    ''' the form is closed without BtnClose.
    ''' </summary>
    Private Sub FormDetail_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        MyProject.Memo = TextMemo.Text
    End Sub
#End Region

#Region "印刷部品"
    ''' <summary>
    ''' Recreated on every BtnPrint_Click and disposed and set to Nothing after ShowDialog returns;
    ''' the toolbar handlers use it only while the preview is open.
    ''' </summary>
    Private WithEvents PreviewDialog As PrintPreviewDialog
    Private WithEvents ToolButtonPrint As ToolStripButton     '印刷
    Private WithEvents ToolButton1Page As ToolStripButton     '1ページ表示ボタン
    Private WithEvents ToolButton2Page As ToolStripButton     '2ページ表示
    Private WithEvents ToolButtonZoomI As ToolStripButton     '拡大
    Private WithEvents ToolButtonZoomO As ToolStripButton     '縮小
    Private WithEvents ToolButtonPrev As ToolStripButton      '前頁
    Private WithEvents ToolButtonNext As ToolStripButton      '次頁
    Private WithEvents ToolButtonClose As ToolStripButton     '閉じる
    Private WithEvents ToolLabelPage As ToolStripLabel        'ラベル
    Private WithEvents RadioPrintAll As RadioButton           'すべて印刷
    Private WithEvents RadioPrintSel As RadioButton           '選択印刷

    ''' <summary>
    ''' Two-character page-range boxes; KeyPress allows only digits, so the range holds at most 0 to
    ''' 99 before validation clamps it to 1..MyPageCounter.
    ''' </summary>
    Private WithEvents TextPageF As ExTextBox            '開始ページ
    Private WithEvents TextPageT As ExTextBox            '終わりページ

    ''' <summary>
    ''' Declared with WithEvents but not created in this form; the page number actually read is the
    ''' NumericUpDown hosted in the preview toolbar at index 10.
    ''' </summary>
    Private WithEvents NumericPageF As NumericUpDown          '開始ページ
    Private WithEvents NumericPageT As NumericUpDown          '終わりページ
    Private WithEvents LabelPageF As Label             '開始ページ
    Private WithEvents LabelPageT As Label             '終わりページ

    ''' <summary>
    ''' Zoom bounds and step used by the zoom buttons and SetButtonEnabled; the bound is checked
    ''' before the step is applied, so the final zoom can pass a bound by up to one 0.2 step.
    ''' </summary>
    Private Const PreviewZoomMax As Single = 2.0              '拡大率上限
    Private Const PreviewZoomMin As Single = 0.5              '拡大率下限
    Private Const PreviewZoomVal As Single = 0.2              '拡大率

#End Region
#Region "プレビュー・印刷・保管"

    ''' <summary>
    ''' 1 or 2 pages side by side in the preview; ShowPage and SetButtonEnabled use it to format the
    ''' page label and to stop Next one page early in two-page mode.
    ''' </summary>
    Private DisplayPageCount As Integer = 1                   '2ページ印刷か？

    ''' <summary>
    ''' Sets up paper, orientation and margins, confirms a printer through a modal PrintDialog, then
    ''' builds the preview window with custom controls and shows it modally; rendering the preview
    ''' fires BeginPrint, PrintPage and EndPrint with PrintPreview = True.
    ''' </summary>
    Private Sub BtnPrint_Click(sender As Object, e As EventArgs) Handles BtnPrint.Click
        'プロジェクト詳細は常にプレビュー
        MyProjectPrint.PrintPreview = True
        'プリンタコントローラー設定
        'プレビュー表示にするには「StandardPrintController」という
        '標準のプリントコントローラーを使用する必要がある
        '標準のプリントダイアログボックス（[PrintDialog]コントロール）を
        'モーダル表示しなければならない    (Form.ShowDialog()メソッドなど)
        For Each PaperSize As System.Drawing.Printing.PaperSize In PrintDocumentProject.PrinterSettings.PaperSizes
            ' Every size is compared, so if several share the configured name the last one wins;
            ' if none matches, the printer's current default paper size stays.
            If PaperSize.PaperName = MyProjectSetting.PaperName Then
                PrintDocumentProject.DefaultPageSettings.PaperSize = PaperSize
            End If
        Next
        ' Orientation comes from the saved settings, not from the dialog, and is applied before
        ' the dialog opens so the dialog shows it.
        PrintDocumentProject.DefaultPageSettings.Landscape = MyProjectSetting.LandScape       'Landscape
        ' PrintDocument margins are in hundredths of an inch, so 50 gives half an inch on each
        ' side.
        PrintDocumentProject.DefaultPageSettings.Margins = New Printing.Margins(50, 50, 50, 50)
        ' A StandardPrintController avoids the default progress dialog while pages are produced.
        PrintDocumentProject.PrintController = New StandardPrintController
        ' Cancelling this dialog leaves before any preview object is created, so the toolbar
        ' handlers never run in that case.
        Dim doPrint As New PrintDialog
        doPrint.Document = PrintDocumentProject                               '印刷対象のPrintDocumentオブジェクトを指定する
        If doPrint.ShowDialog(Me) <> DialogResult.OK Then                     'OKされなかったら終了する
            Exit Sub
        End If
        'プレビュー画面表示
        PreviewDialog = New PrintPreviewDialog
        PreviewDialog.StartPosition = FormStartPosition.Manual
        ' The preview is sized to the primary screen's working area, which excludes the taskbar.
        Dim rc As Rectangle = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea            ' フォームのサイズなど
        PreviewDialog.SetBounds(rc.Left, rc.Top, rc.Width, rc.Height)
        Dim asm As System.Reflection.Assembly
        asm = System.Reflection.Assembly.GetExecutingAssembly()
        PreviewDialog.Icon = New System.Drawing.Icon(asm.GetManifestResourceStream("PrjMng.Print.ico"))  'フォームのアイコン
        PreviewDialog.Text = "プレビュー"
        'ダイアログにボタンなどを追加してみる
        PanelPage = New Panel
        ' The panel hosts the All/Range radios and the two page boxes; it is placed in the toolbar
        ' through a ToolStripControlHost, and AutoSize lets it grow to fit them.
        PanelPage.TabStop = True
        ' パネルのサイズは、追加した内容によって自動調整
        PanelPage.AutoSize = True
        ' パネルの背景は透過
        PanelPage.BackColor = System.Drawing.Color.Transparent

        ' Both radios share PanelPage as parent, so they form one mutually exclusive group.
        RadioPrintAll = New RadioButton
        RadioPrintSel = New RadioButton
        RadioPrintAll.Parent = PanelPage
        RadioPrintSel.Parent = PanelPage

        RadioPrintAll.Location = New Point(4, 8)
        RadioPrintSel.Location = New Point(4, 35)

        RadioPrintAll.AutoSize = True
        RadioPrintSel.AutoSize = True
        RadioPrintAll.Text = "すべて"
        RadioPrintSel.Text = "ページ指定"

        ' The range boxes sit to the right of the radios at the same vertical offsets, pairing the
        ' start box with "All" and the end box with "Range" visually.
        TextPageF = New ExTextBox
        TextPageT = New ExTextBox
        TextPageF.Parent = PanelPage
        TextPageT.Parent = PanelPage
        TextPageF.BorderStyle = BorderStyle.FixedSingle        '枠を表示
        TextPageT.BorderStyle = BorderStyle.FixedSingle
        TextPageF.BorderColor = Color.Gray                     '枠の色
        TextPageT.BorderColor = Color.Gray
        TextPageF.Location = New Point(92, 8)
        TextPageT.Location = New Point(92, 35)
        TextPageF.Size = New Size(38, 22)
        TextPageT.Size = New Size(38, 22)
        TextPageF.TextAlign = HorizontalAlignment.Right      'テキストを右寄せ
        TextPageT.TextAlign = HorizontalAlignment.Right
        ' Two characters caps entry at 99 pages before validation.
        TextPageF.MaxLength = 2
        TextPageT.MaxLength = 2

        ' Each label follows its box on the right, reading as "from page" and "to page".
        LabelPageF = New Label
        LabelPageT = New Label
        LabelPageF.Parent = PanelPage
        LabelPageT.Parent = PanelPage
        LabelPageF.Location = New Point(132, 10)
        LabelPageT.Location = New Point(132, 37)
        LabelPageF.AutoSize = True
        LabelPageT.AutoSize = True
        LabelPageF.Text = "ページから"
        LabelPageT.Text = "ページまで"

        'ツールバーアイテムの追加
        '【プレビューウィンドウのツールバーとボタンをカスタマイズする】
        Dim PreviewToolStrip As ToolStrip = PreviewDialog.Controls(1)
        ' Controls(1) is cast to ToolStrip, so this relies on the preview dialog's toolbar being
        ' its second control.
        PreviewToolStrip.TabStop = True
        PreviewToolStrip.RenderMode = ToolStripRenderMode.Professional
        PreviewToolStrip.Height = 64
        PreviewToolStrip.ImageScalingSize = New System.Drawing.Size(32, 32)
        ' Built-in items are hidden and disabled rather than removed, so they keep their
        ' positions; the handlers below use Items(0), (3), (4), (9) and (10) as the print,
        ' one-page, two-page and close buttons and the page-number host.
        For Each Itm In PreviewToolStrip.Items                        'すべてのツールストリップアイテム
            Itm.Visible = False
            Itm.Enabled = False
        Next
        ' New items are appended after the built-in ones, so none of the hard-coded built-in
        ' indices shift.
        ToolButtonPrint = GetToolStripButton("印刷", "PrjMng.Print.ico")
        PreviewToolStrip.Items.Add(ToolButtonPrint)                '印刷
        ' The page-range panel sits next to the custom print button so the range can be chosen
        ' right before printing.
        PreviewToolStrip.Items.Add(New ToolStripControlHost(PanelPage))    'ページ指定パネル
        PreviewToolStrip.Items.Add(New ToolStripSeparator)
        ToolButton1Page = GetToolStripButton("１ページ", "PrjMng.Page1.ico")
        ToolButton2Page = GetToolStripButton("２ページ", "PrjMng.Page2.ico")
        ToolButtonZoomO = GetToolStripButton("縮小", "PrjMng.ZoomOut.ico")
        ToolButtonZoomI = GetToolStripButton("拡大", "PrjMng.ZoomIn.ico")
        ' Zoom starts disabled; ToolButton1Page_Click, run from EndPrint after the preview
        ' renders, calls SetButtonEnabled to enable it.
        ToolButtonZoomO.Enabled = False
        ToolButtonZoomI.Enabled = False
        PreviewToolStrip.Items.Add(ToolButton1Page)                '1ページボタン
        PreviewToolStrip.Items.Add(ToolButton2Page)                '2ページボタン
        PreviewToolStrip.Items.Add(ToolButtonZoomO)                '縮小ボタン
        PreviewToolStrip.Items.Add(ToolButtonZoomI)                '拡大ボタン
        PreviewToolStrip.Items.Add(New ToolStripSeparator)
        ToolButtonPrev = GetToolStripButton("前ページ", "PrjMng.PagePrev.ico")
        ToolButtonNext = GetToolStripButton("次ページ", "PrjMng.PageNext.ico")
        ' Paging is also disabled until SetButtonEnabled runs after the first render.
        ToolButtonPrev.Enabled = False
        ToolButtonNext.Enabled = False
        PreviewToolStrip.Items.Add(ToolButtonPrev)                 '前頁
        PreviewToolStrip.Items.Add(ToolButtonNext)                 '次頁
        PreviewToolStrip.Items.Add(New ToolStripSeparator)

        ToolButtonClose = GetToolStripButton("閉じる", "PrjMng.Close.ico")
        PreviewToolStrip.Items.Add(ToolButtonClose)                 '閉じる
        PreviewToolStrip.Items.Add(New ToolStripSeparator)

        ' Empty at first; ShowPage fills it with text such as " 1 / 5 ".
        ToolLabelPage = GetToolStripLabel("")
        PreviewToolStrip.Items.Add(ToolLabelPage)                   'ページテキスト

        TextPageF.TextPadding = New Padding(3, 3, 3, 3)    '文字の余白
        TextPageT.TextPadding = New Padding(3, 3, 3, 3)


        ' ShowDialog blocks until the preview closes; only then are the dialog and field released,
        ' so later handlers must not use PreviewDialog.
        PreviewDialog.Document = PrintDocumentProject           '印刷対象のPrintDocumentオブジェクトを指定する
        PreviewDialog.ShowDialog()                              'プレビュー画面を表示する
        ' Setting the field to Nothing after Dispose marks the preview as gone until the next
        ' BtnPrint_Click.
        PreviewDialog.Dispose()
        PreviewDialog = Nothing
    End Sub

#End Region

#Region "落下フロア・クルード"
    ''' <summary>
    ''' Writes a one-project collection as UTF-8 XML without a byte-order mark into the data
    ''' directory, then runs a viewer executable from the configured program's folder with that file
    ''' and waits for it to exit.
    ''' </summary>
    Private Sub Btn3D_Click(sender As Object, e As EventArgs) Handles Btn3D.Click

        Dim pc As ProjectCollection = New ProjectCollection
        Dim dir As String = MyProjectSetting.PfeDataDir
        ' The collection holds only this form's project, so the viewer receives just this one.
        pc.Add(MyProject)
        Try
            ' The directory is created only when a path is configured and missing.
            If Not String.IsNullOrEmpty(dir) Then
                If Not My.Computer.FileSystem.DirectoryExists(dir) Then
                    My.Computer.FileSystem.CreateDirectory(dir)
                End If
            End If
            ' The file name is fixed, so each run overwrites the previous temporary file.
            dir = dir & "\tmp3DPrj.xml"
            'プロジェクトコレクション作成
            Dim serializer As XmlSerializer = New XmlSerializer(GetType(ProjectCollection))
            ' Append = False truncates any existing file, and UTF8Encoding(False) writes no BOM.
            Dim sw As StreamWriter = New StreamWriter(dir, False, New UTF8Encoding(False))
            'シリアル化し、XMLファイルに保存
            serializer.Serialize(sw, pc)
            sw.Close()
        Catch ex As Exception
            Throw
        End Try
        '以下アプリケーションの実行
        Dim psi As System.Diagnostics.ProcessStartInfo
        psi = New System.Diagnostics.ProcessStartInfo()
        ' The viewer is looked up in the same folder as the program returned for the project's
        ' version.
        psi.FileName = Path.GetDirectoryName(MyProjectSetting.GetPfeExePath(MyProject.PfeVersion))
        psi.FileName += "\PWVIEW.exe"
        ' The XML path is wrapped in double quotes so a path with spaces reaches the viewer as one
        ' argument.
        psi.Arguments = String.Format("/m {0}", DoubleQuotation & dir _
                                       & DoubleQuotation)
        ' WaitForExit blocks the form's UI thread until the viewer closes.
        Dim p As Process = System.Diagnostics.Process.Start(psi)
        p.WaitForExit()

    End Sub

#End Region

#Region "印刷順設定"
    ''' <summary>
    ''' Seeds the print name list through AddNameList before the order dialog opens; the dialog's OK
    ''' and Cancel results lead to the same outcome here.
    ''' </summary>
    Private Sub BtnOrder_Click(sender As Object, e As EventArgs) Handles BtnOrder.Click
        '初期値として追加-------'
        MyProjectPrint.AddNameList()
        '-----------------------'
        Dim formNameList As FormNameList = New FormNameList(MyProject)
        ' The dialog receives the shared project, so changes it makes apply to that project
        ' directly.
        Dim result As DialogResult = formNameList.ShowDialog()
        formNameList.Dispose()
        Select Case result
            Case DialogResult.OK
            Case DialogResult.Cancel
        End Select
    End Sub

#End Region

#Region "フォーム終了"
    ''' <summary>
    ''' Stores the checkbox into Closed before closing; FormClosed then saves the memo as well.
    ''' </summary>
    Private Sub BtnClose_Click(sender As Object, e As EventArgs) Handles BtnClose.Click
        MyProject.Closed = CheckBox1.Checked
        Me.Close()
    End Sub

#End Region

#Region "データグリッドビュー"
    ''' <summary>
    ''' When focus arrives with Shift held, as with Shift+Tab, the last row is selected, otherwise
    ''' the first; this indexes row 0 without checking that rows exist.
    ''' </summary>
    Private Sub DgvFloor_Enter(sender As Object, e As EventArgs) Handles _
                                       DgvCrude.Enter,
                                       DgvFloor.Enter
        Dim dgv As DataGridView = CType(sender, DataGridView)
        ' Masking ModifierKeys with Shift isolates that one key, so Ctrl or Alt held at the same
        ' time does not change the choice.
        If (Control.ModifierKeys And Keys.Shift) <> Keys.Shift Then
            dgv.Rows.Item(0).Selected = True
        Else
            dgv.Rows.Item(dgv.RowCount - 1).Selected = True
        End If
    End Sub

    ''' <summary>
    ''' Clearing the selection on leave means at most one grid shows a highlighted row.
    ''' </summary>
    Private Sub DgvFloor_Leave(sender As Object, e As EventArgs) Handles _
                                       DgvCrude.Leave,
                                       DgvFloor.Leave
        Dim dgv As DataGridView = CType(sender, DataGridView)
        dgv.ClearSelection()
    End Sub

    ''' <summary>
    ''' Paints data cells itself with every part except Focus, so no dotted focus rectangle is
    ''' drawn; header cells with index -1 use normal painting.
    ''' </summary>
    Private Sub DgvFloor_CellPainting(sender As Object,
                                       e As DataGridViewCellPaintingEventArgs) Handles _
                                       DgvCrude.CellPainting,
                                       DgvFloor.CellPainting
        If e.ColumnIndex >= 0 And e.RowIndex >= 0 Then
            ' And Not removes only the Focus bit; for example background, content and selection
            ' highlight are still painted.
            Dim paintParts As DataGridViewPaintParts = e.PaintParts And Not DataGridViewPaintParts.Focus
            e.Paint(e.ClipBounds, paintParts)
            e.Handled = True
        End If
    End Sub

#End Region

#Region "落下フロア・クルード 行ダブルクリック"
    ''' <summary>
    ''' Starts the external program on the clicked floor row, first offering to copy from a lower
    ''' row when this row has no file, or to create a new file path, and reloads the grids after the
    ''' program exits.
    ''' </summary>
    Private Sub DgvFloor_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) _
                                Handles DgvFloor.CellDoubleClick
        If e.RowIndex < 0 Then
            Exit Sub
        End If
        ' IsErrorExeFile shows its own message, so this just leaves when the program is missing.
        If Me.IsErrorExeFile Then
            Exit Sub
        End If
        Try
            Dim dataName As String
            Dim pathName As String

            'データがなければコピー
            Dim basePathName As String = String.Empty
            Dim baseDataName As String = String.Empty
            Dim baseDataOrder As String = String.Empty
            ' Finds the copy source: the first row after the clicked one whose path is set and
            ' whose file exists. Example: clicking row 2 when row 3 is blank, row 4's file is
            ' missing and row 5's exists picks row 5; if none qualify all three base values stay
            ' empty.
            For bk = e.RowIndex + 1 To MyProject.FloorList.Count - 1
                basePathName = MyProject.FloorList(bk).PathValue
                baseDataName = MyProject.FloorList(bk).DataName
                baseDataOrder = MyProject.FloorList(bk).DataOrder
                ' The three base values are cleared together on every skip, so a failed search
                ' never leaves values from a row that did not qualify.
                If String.IsNullOrEmpty(basePathName) Then
                    basePathName = String.Empty
                    baseDataName = String.Empty
                    baseDataOrder = String.Empty
                    Continue For
                End If
                ' An existing file ends the search; a set path whose file is gone is skipped like
                ' a blank one.
                If System.IO.File.Exists(basePathName) Then
                    Exit For
                Else
                    basePathName = String.Empty
                    baseDataName = String.Empty
                    baseDataOrder = String.Empty
                End If
            Next
            ' Values from the clicked row; pathName may be replaced below by a new path built from
            ' the data directory.
            pathName = MyProject.FloorList(e.RowIndex).PathValue
            dataName = MyProject.FloorList(e.RowIndex).DataName
            ' Copy-mode arguments: /c plus fixed level 0, then height, display name, target path
            ' and source path filled in by String.Format.
            Dim dargv As String = "/c /l:0 /h:{0} /n:{1} /p:{2} {3}"
            Dim ret As DialogResult
            ' The copy prompt appears only when this row has no file and a source was found;
            ' otherwise the flow goes straight to the new-data check below.
            If String.IsNullOrEmpty(pathName) AndAlso Not String.IsNullOrEmpty(basePathName) Then
                ret = MessageDialog.Show({"データファイルが指定されていません。",
                                          "ひらいだしくんの起動前に、データの複写を行いますか？",
                                          "複写元 : " + baseDataName},
                                         "ひらいだしくんの起動",
                                         MessageBoxButtons.YesNoCancel,
                                         MessageBoxIcon.Question,
                                         MessageBoxDefaultButton.Button3)
                ' Yes copies and records the new path, No leaves pathName empty so the new-data
                ' prompt follows, and Cancel (the default button) stops everything.
                Select Case ret
                    Case DialogResult.Yes
                        ' New files go to <data dir>\<project name>\<data name>.PXA, the same
                        ' layout used for new data below and in the crude grid.
                        pathName = String.Format("{0}\{1}\{2}.PXA", MyProjectSetting.PfeDataDir, MyProject.ProjectName, dataName)
                        Dim dirName As String = Path.GetDirectoryName(pathName)
                        If Not My.Computer.FileSystem.DirectoryExists(dirName) Then
                            'ディレクトリがない場合作成
                            My.Computer.FileSystem.CreateDirectory(dirName)
                        End If
                        ' Digits are stripped from the order code to get its kind, e.g. "G3" gives
                        ' "G" and "D12" gives "D".
                        Dim workOrder As String = Regex.Replace(baseDataOrder, "[0-9]", "")
                        ' A plain file copy is used when the source kind is G and the target kind
                        ' is D or G, or when the source is any other kind; a D or 土間 source, or a
                        ' G source with a target of another kind, is copied by running the program
                        ' in copy mode.
                        If workOrder = "G" Then
                            Dim floorCheck As String = Regex.Replace(MyProject.FloorList(e.RowIndex).DataOrder, "[0-9]", "")
                            ' The overwrite flag is True, so an existing file at the target path
                            ' is replaced.
                            If floorCheck = "D" OrElse floorCheck = "G" Then
                                My.Computer.FileSystem.CopyFile(basePathName, pathName, True)
                            Else
                                'コピー元データを開いてコピーする
                                Dim psi = New System.Diagnostics.ProcessStartInfo()
                                ' The program is started with height "0", the quoted
                                ' project-plus-data name, the new target and the source; the wait
                                ' keeps the file from being opened before the copy is finished.
                                psi.FileName = MyProjectSetting.GetPfeExePath(MyProject.PfeVersion)
                                psi.Arguments = String.Format(dargv, "0", DoubleQuotation & MyProject.ProjectName & dataName & DoubleQuotation, _
                                                              DoubleQuotation & pathName & DoubleQuotation, _
                                                              DoubleQuotation & basePathName & DoubleQuotation)
                                Dim p As Process = System.Diagnostics.Process.Start(psi)
                                p.WaitForExit()
                            End If
                        ElseIf workOrder = "土間" OrElse workOrder = "D" Then
                            'コピー元データを開いてコピーする
                            Dim psi = New System.Diagnostics.ProcessStartInfo()
                            ' Same copy-mode launch as above, used for every D or 土間 source
                            ' regardless of the target's kind.
                            psi.FileName = MyProjectSetting.GetPfeExePath(MyProject.PfeVersion)
                            psi.Arguments = String.Format(dargv, "0", DoubleQuotation & MyProject.ProjectName & dataName & DoubleQuotation, _
                                                          DoubleQuotation & pathName & DoubleQuotation, _
                                                          DoubleQuotation & basePathName & DoubleQuotation)
                            Dim p As Process = System.Diagnostics.Process.Start(psi)
                            p.WaitForExit()
                        Else
                            ' All other source kinds are copied byte for byte with overwrite.
                            My.Computer.FileSystem.CopyFile(basePathName, pathName, True)
                        End If
                        ' The path is stored in the project only on Yes, after the copy has been
                        ' attempted.
                        MyProject.FloorList(e.RowIndex).PathValue = pathName
                    Case DialogResult.No
                        '何もしない
                    Case DialogResult.Cancel
                        Exit Sub
                End Select
            End If

            ' The height is turned into text now, so the launch arguments carry the row's current
            ' value.
            Dim height As String
            height = MyProject.FloorList(e.RowIndex).HeightValue.ToString
            ' Still empty here when no source was found or the user chose No; OK assigns the
            ' standard new-file path and creates its folder, Cancel (the default button) quits.
            If String.IsNullOrEmpty(pathName) Then
                ret = MessageDialog.Show({"新規データで、ひらいだしくんを起動します"},
                                             "ひらいだしくんの起動",
                                             MessageBoxButtons.OKCancel,
                                             MessageBoxIcon.Exclamation,
                                             MessageBoxDefaultButton.Button2)
                Select Case ret
                    Case DialogResult.OK
                        ' The file itself is not created here; only the path is stored, and the
                        ' directory is made ready for the program to write into.
                        pathName = String.Format("{0}\{1}\{2}.PXA", MyProjectSetting.PfeDataDir, MyProject.ProjectName, dataName)
                        Dim dirName As String = Path.GetDirectoryName(pathName)
                        If Not My.Computer.FileSystem.DirectoryExists(dirName) Then
                            'ディレクトリがない場合作成
                            My.Computer.FileSystem.CreateDirectory(dirName)
                        End If
                        MyProject.FloorList(e.RowIndex).PathValue = pathName
                    Case DialogResult.Cancel
                        Exit Sub
                End Select
            End If
            ' Edit-mode launch: /m, a level flag, the height, the quoted project-plus-data name
            ' and the quoted file path.
            Dim psi2 = New System.Diagnostics.ProcessStartInfo()
            psi2.FileName = MyProjectSetting.GetPfeExePath(MyProject.PfeVersion)
            ' dargv is reused with the edit-mode template, replacing the copy template above.
            dargv = "/m /l:{0} /h:{1} /n:{2} {3}"
            ' The level flag comes from the row's own order kind with digits removed.
            Dim workStr As String = Regex.Replace(MyProject.FloorList(e.RowIndex).DataOrder, "[0-9]", "")
            ' Kinds G and D get /l:1 and every other kind gets /l:0; e.g. "D2" gives /l:1 and "3F"
            ' gives /l:0.
            If workStr = "G" Then
                psi2.Arguments = String.Format(dargv, "1", height, DoubleQuotation & MyProject.ProjectName & dataName & DoubleQuotation, DoubleQuotation & pathName & DoubleQuotation)
            ElseIf workStr = "D" Then
                psi2.Arguments = String.Format(dargv, "1", height, DoubleQuotation & MyProject.ProjectName & dataName & DoubleQuotation, DoubleQuotation & pathName & DoubleQuotation)
            Else
                psi2.Arguments = String.Format(dargv, "0", height, DoubleQuotation & MyProject.ProjectName & dataName & DoubleQuotation, DoubleQuotation & pathName & DoubleQuotation)
            End If
            ' The form waits for the program to exit, so the reload below sees the files it wrote.
            Dim p2 As Process = System.Diagnostics.Process.Start(psi2)
            'プロセスが終了するまで待機
            p2.WaitForExit()
            'データグリッドビューの階表示情報を復元しながら再描画
            Dim resIndex = DgvFloor.FirstDisplayedScrollingRowIndex
            ' LoadProject rebuilds every row, which resets scrolling and the current cell, so both
            ' are saved before and restored after.
            LoadProject()
            DgvFloor.FirstDisplayedScrollingRowIndex = resIndex
            DgvFloor.CurrentCell = DgvFloor(e.ColumnIndex, e.RowIndex)         'フォーカス再設定
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Crude-grid counterpart of the floor handler with no copy step: an empty path is replaced by
    ''' a new standard path after an OK confirmation, then the program is started and the grid
    ''' reloaded.
    ''' </summary>
    Private Sub DgvCrude_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) _
                                Handles DgvCrude.CellDoubleClick
        If e.RowIndex < 0 Then
            Exit Sub
        End If
        If Me.IsErrorExeFile Then
            Exit Sub
        End If
        Try
            Dim dataName As String
            Dim pathName As String
            'データがなければ作成しプロジェクトに書き込む
            pathName = MyProject.CrudeList(e.RowIndex).PathValue
            dataName = MyProject.CrudeList(e.RowIndex).DataName
            ' OK builds and records the standard path; Cancel, the default button, stops before
            ' any launch.
            If String.IsNullOrEmpty(pathName) Then
                Select Case MessageDialog.Show({"新規データで、ひらいだしくんを起動します"},
                                                 "ひらいだしくんの起動",
                                                 MessageBoxButtons.OKCancel,
                                                 MessageBoxIcon.Exclamation,
                                                 MessageBoxDefaultButton.Button2)
                    Case DialogResult.OK
                        ' Same <data dir>\<project>\<data name>.PXA layout as the floor rows.
                        pathName = String.Format("{0}\{1}\{2}.PXA", MyProjectSetting.PfeDataDir, MyProject.ProjectName, dataName)
                        Dim dirName As String = Path.GetDirectoryName(pathName)
                        If Not My.Computer.FileSystem.DirectoryExists(dirName) Then
                            'ディレクトリがない場合作成
                            My.Computer.FileSystem.CreateDirectory(dirName)
                        End If
                        MyProject.CrudeList(e.RowIndex).PathValue = pathName
                    Case DialogResult.Cancel
                        Exit Sub
                End Select
            End If
            'ひらいだしくんの起動--------------------'
            Dim psi = New System.Diagnostics.ProcessStartInfo()
            ' The program path is set first; launch arguments are added only for the one data name
            ' tested below.
            psi.FileName = MyProjectSetting.GetPfeExePath(MyProject.PfeVersion)
            Dim workData As String = MyProject.CrudeList(e.RowIndex).DataName
            ' For the data name 雑工事 the arguments are level 0, height "0", the quoted
            ' project-plus-data name and the quoted path.
            If workData = "雑工事" Then
                psi.Arguments = String.Format("/m /l:0 /h:{0} /n:{1} {2}", "0", DoubleQuotation & MyProject.ProjectName & dataName & DoubleQuotation, DoubleQuotation & pathName & DoubleQuotation)
            End If
            ' Scroll position is captured before the launch so the reload after exit can restore
            ' it.
            Dim resIndex = DgvCrude.FirstDisplayedScrollingRowIndex
            Dim p As Process = System.Diagnostics.Process.Start(psi)
            p.WaitForExit()
            'データグリッドビューの階表示情報を復元しながら再描画
            LoadProject()
            DgvCrude.FirstDisplayedScrollingRowIndex = resIndex
            DgvCrude.CurrentCell = DgvCrude(e.ColumnIndex, e.RowIndex)         'フォーカス再設定
        Catch ex As Exception
            Throw
        End Try
    End Sub


#End Region

#Region "印刷ページ指定"

    ''' <summary>
    ''' Choosing "All" fills the range with 1 and the total page count, then locks the boxes so that
    ''' full range is what gets printed.
    ''' </summary>
    Private Sub RadioPrintAll_CheckedChanged(sender As Object,
                                             e As EventArgs) Handles RadioPrintAll.CheckedChanged
        If RadioPrintAll.Checked Then
            TextPageF.Text = "1"
            TextPageT.Text = MyProjectPrint.MyPageCounter.ToString("0")
            TextPageF.Enabled = False
            TextPageT.Enabled = False
            LabelPageF.Enabled = False
            LabelPageT.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Choosing "Range" only unlocks the boxes; the values left by "All" remain until edited.
    ''' </summary>
    Private Sub RadioPrintSel_CheckedChanged(sender As Object,
                                             e As EventArgs) Handles RadioPrintSel.CheckedChanged
        If RadioPrintSel.Checked Then
            TextPageF.Enabled = True
            TextPageT.Enabled = True
            LabelPageF.Enabled = True
            LabelPageT.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Shared by both page boxes: digits and Backspace pass through, Tab jumps to the end-page box,
    ''' and every other key is dropped.
    ''' </summary>
    Private Sub TextPageF_KeyPress(sender As Object,
                                   e As KeyPressEventArgs) Handles TextPageF.KeyPress,
                                                                   TextPageT.KeyPress
        ' Ranges of Keys.D0 to D9 map to the characters "0" to "9", so only ASCII digits fall in
        ' this case.
        Select Case e.KeyChar
            Case Chr(Keys.D0) To Chr(Keys.D9)
                ' 半角数値の場合はOK
            Case Chr(Keys.Back)
                ' バックスペースはOK
            Case Chr(Keys.Tab)
                ' Handling Tab here sends focus to the end box from either box and suppresses the
                ' tab character.
                TextPageT.Focus()
                e.Handled = True
            Case Else
                '入力済みのキーはキャンセル
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' Normalizes the text through Val and puts the caret at the end, e.g. "07" becomes "7" and an
    ''' empty box shows "0".
    ''' </summary>
    Private Sub TextPageF_TextChanged(sender As Object,
                                      e As EventArgs) Handles TextPageF.TextChanged,
                                                              TextPageT.TextChanged
        Dim exTextBox As ExTextBox = CType(sender, ExTextBox)
        ' Val reads the leading number and returns 0 when there is none, so the box never holds
        ' non-numeric text after this.
        exTextBox.Text = Val(exTextBox.Text).ToString("0")
        exTextBox.SelectionStart = exTextBox.Text.Length
    End Sub

    ''' <summary>
    ''' Clamps the start page to 1..MyPageCounter, then pulls the end page up if it is now lower;
    ''' with 5 pages, a start of "9" becomes "5" and an end of "3" is raised to "5".
    ''' </summary>
    Private Sub TextPageF_Validating(sender As Object,
                                     e As CancelEventArgs) Handles TextPageF.Validating
        ' Val gives 0 for empty text, which the first check turns into "1".
        Dim numPage As Double = Val(TextPageF.Text)
        If numPage < 1 Then
            TextPageF.Text = "1"
        ElseIf numPage > MyProjectPrint.MyPageCounter Then
            TextPageF.Text = MyProjectPrint.MyPageCounter.ToString("0")
        End If
        '終了ページは開始ページ以上でなければならない
        If Val(TextPageT.Text) < Val(TextPageF.Text) Then
            ' Keeps the range in order even when only the start box was edited.
            TextPageT.Text = TextPageF.Text
        End If
    End Sub

    ''' <summary>
    ''' Clamps the end page between the start page and MyPageCounter; with a start of 2 and 5 pages,
    ''' "1" becomes "2" and "8" becomes "5".
    ''' </summary>
    Private Sub TextPageT_Validating(sender As Object,
                                     e As CancelEventArgs) Handles TextPageT.Validating
        '終了ページがFrom以上でなければならない
        Dim numPage As Double = Val(TextPageT.Text)
        ' The lower bound is checked first, so when the start exceeds the page count the end
        ' follows the start.
        If numPage < Val(TextPageF.Text) Then
            TextPageT.Text = TextPageF.Text
        ElseIf numPage > MyProjectPrint.MyPageCounter Then
            TextPageT.Text = MyProjectPrint.MyPageCounter.ToString("0")
        End If
    End Sub

#End Region

#Region "プレビューボタン"

    ''' <summary>
    ''' Switches ProjectPrint to real printing with the chosen range, then triggers the hidden
    ''' built-in print button so the preview prints the document and PrintPage uses the range logic.
    ''' </summary>
    Public Sub ToolButtonPrint_Click(sender As Object, e As EventArgs) Handles ToolButtonPrint.Click
        '印刷
        PanelPage.Focus()
        'ページ範囲は開始ページ終了ページ
        MyProjectPrint.PrintPreview = False
        ' Integer.Parse relies on TextChanged having already made each box a plain number.
        MyProjectPrint.PrintPageF = Integer.Parse(TextPageF.Text)
        MyProjectPrint.PrintPageT = Integer.Parse(TextPageT.Text)
        Dim target As ToolStripItem
        Dim tsBtnPrint As ToolStripButton

        ' Items(0) is taken as the hidden built-in print button; its non-public OnClick is called
        ' through reflection because the button is disabled and hidden.
        target = sender
        tsBtnPrint = CType(target.GetCurrentParent.Items(0), ToolStripButton)
        tsBtnPrint.GetType().InvokeMember("OnClick",
                                          Reflection.BindingFlags.InvokeMethod Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance,
                                          Nothing,
                                          tsBtnPrint,
                                          New Object() {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Single-page view: resets zoom, calls the built-in one-page button at index 3, updates button
    ''' states, and refreshes the page label from the hosted page counter.
    ''' </summary>
    Public Sub ToolButton1Page_Click(sender As Object, e As EventArgs) Handles ToolButton1Page.Click
        DisplayPageCount = 1
        '１ページ表示
        PreviewDialog.PrintPreviewControl.Zoom = 1.0
        PreviewDialog.PrintPreviewControl.AutoZoom = True
        Dim target As ToolStripItem
        Dim tsBtn1Page As ToolStripButton
        Dim tsCHNumPage As ToolStripControlHost
        Dim numPage As NumericUpDown
        target = sender
        ' Index 3 is taken as the built-in one-page button, reachable because hidden items keep
        ' their positions.
        tsBtn1Page = CType(target.GetCurrentParent.Items(3), ToolStripButton)
        tsBtn1Page.GetType().InvokeMember("OnClick",
                                          Reflection.BindingFlags.InvokeMethod Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance,
                                          Nothing,
                                          tsBtn1Page,
                                          New Object() {EventArgs.Empty})
        ' Buttons are updated before the label so the zoom and paging states match the new view.
        SetButtonEnabled()
        'ページテキストボックスを変更する
        tsCHNumPage = CType(target.GetCurrentParent.Items(10), ToolStripControlHost)
        ' The page counter is read from the control hosted at index 10, the built-in page-number
        ' host.
        numPage = CType(tsCHNumPage.Control, NumericUpDown)
        ShowPage(Convert.ToInt32(numPage.Value))
    End Sub

    ''' <summary>
    ''' Two-page view: same flow as the one-page handler with the built-in button at index 4, and
    ''' steps back a page when on the last so a pair can be shown.
    ''' </summary>
    Public Sub ToolButton2Page_Click(sender As Object, e As EventArgs) Handles ToolButton2Page.Click
        '２ページ表示
        PanelPage.Focus()
        DisplayPageCount = 2
        PreviewDialog.PrintPreviewControl.Zoom = 1.0
        PreviewDialog.PrintPreviewControl.AutoZoom = True
        Dim target As ToolStripItem
        Dim tsBtn2Page As ToolStripButton
        Dim tsCHNumPage As ToolStripControlHost
        Dim numPage As NumericUpDown
        target = sender
        ' Index 4 is taken as the built-in two-page button.
        tsBtn2Page = CType(target.GetCurrentParent.Items(4), ToolStripButton)
        tsBtn2Page.GetType().InvokeMember("OnClick",
                                          Reflection.BindingFlags.InvokeMethod Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance,
                                          Nothing,
                                          tsBtn2Page,
                                          New Object() {EventArgs.Empty})
        SetButtonEnabled()
        'ページテキストボックスを変更する
        tsCHNumPage = CType(target.GetCurrentParent.Items(10), ToolStripControlHost)
        numPage = CType(tsCHNumPage.Control, NumericUpDown)
        ' With 5 pages and the counter on 5, it moves to 4 so the label reads " 4 - 5 / 5 ".
        If numPage.Value = MyProjectPrint.MyPageCounter Then
            numPage.Value -= 1
        End If
        ShowPage(Convert.ToInt32(numPage.Value))
    End Sub

    ''' <summary>
    ''' Zooms in by 0.2 while below 2.0; from 1.0 the steps run 1.2, 1.4 and so on up to the bound.
    ''' </summary>
    Public Sub ToolButtonZoomI_Click(sender As Object, e As EventArgs) Handles ToolButtonZoomI.Click
        '拡大
        PanelPage.Focus()
        ' Only the upper bound is tested before the step, and SetButtonEnabled then disables the
        ' button once the limit is reached.
        If PreviewDialog.PrintPreviewControl.Zoom < PreviewZoomMax Then
            PreviewDialog.PrintPreviewControl.Zoom += PreviewZoomVal
        End If
        SetButtonEnabled()
    End Sub
    ''' <summary>
    ''' Zooms out by 0.2 while above 0.5, then updates both zoom buttons.
    ''' </summary>
    Public Sub ToolButtonZoomO_Click(sender As Object, e As EventArgs) Handles ToolButtonZoomO.Click
        '縮小
        PanelPage.Focus()
        If PreviewDialog.PrintPreviewControl.Zoom > PreviewZoomMin Then
            PreviewDialog.PrintPreviewControl.Zoom -= PreviewZoomVal
        End If
        SetButtonEnabled()
    End Sub
    ''' <summary>
    ''' Moves back one page through the hosted counter, never below 1, and refreshes the buttons and
    ''' label.
    ''' </summary>
    Public Sub ToolButtonPrev_Click(sender As Object, e As EventArgs) Handles ToolButtonPrev.Click
        '前頁表示
        PanelPage.Focus()
        Dim target As ToolStripItem
        Dim tsCHNumPage As ToolStripControlHost
        Dim numPage As NumericUpDown
        target = sender
        tsCHNumPage = CType(target.GetCurrentParent.Items(10), ToolStripControlHost)
        numPage = CType(tsCHNumPage.Control, NumericUpDown)
        ' The lower bound 1 is checked before subtracting so the counter never goes to 0.
        If numPage.Value > 1 Then
            numPage.Value -= 1
        End If
        SetButtonEnabled()
        ShowPage(Convert.ToInt32(numPage.Value))
    End Sub

    ''' <summary>
    ''' Moves forward one page, never past MyPageCounter, then refreshes the buttons and label.
    ''' </summary>
    Public Sub ToolButtonNext_Click(sender As Object, e As EventArgs) Handles ToolButtonNext.Click
        '次頁表示
        PanelPage.Focus()
        Dim target As ToolStripItem
        Dim tsCHNumPage As ToolStripControlHost
        Dim numPage As NumericUpDown
        target = sender
        tsCHNumPage = CType(target.GetCurrentParent.Items(10), ToolStripControlHost)
        numPage = CType(tsCHNumPage.Control, NumericUpDown)
        ' Stops at the last page; in two-page mode SetButtonEnabled disables Next one page
        ' earlier.
        If numPage.Value < MyProjectPrint.MyPageCounter Then
            numPage.Value += 1
        End If
        SetButtonEnabled()
        ShowPage(Convert.ToInt32(numPage.Value))
    End Sub
    ''' <summary>
    ''' Closes the preview by invoking the hidden built-in close button at index 9 through
    ''' reflection.
    ''' </summary>
    Public Sub ToolButtonClose_Click(sender As Object, e As EventArgs) Handles ToolButtonClose.Click
        '閉じる
        PanelPage.Focus()
        Dim target As ToolStripItem
        Dim tsBtnClose As ToolStripButton
        target = sender
        ' Index 9 is taken as the built-in close button; ShowDialog in BtnPrint_Click then returns
        ' and the dialog is disposed.
        tsBtnClose = CType(target.GetCurrentParent.Items(9), ToolStripButton)
        tsBtnClose.GetType().InvokeMember("OnClick",
                                          Reflection.BindingFlags.InvokeMethod Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance,
                                          Nothing,
                                          tsBtnClose,
                                          New Object() {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Writes the page label; in two-page mode it shows a pair when a next page exists, e.g. page 3
    ''' of 5 gives " 3 - 4 / 5 " and page 5 gives " 5 / 5 ".
    ''' </summary>
    Private Sub ShowPage(page As Integer)
        ' AndAlso stops a pair from being shown past the last page.
        If DisplayPageCount = 2 AndAlso page < MyProjectPrint.MyPageCounter Then
            ToolLabelPage.Text = String.Format(" {0} - {1} / {2} ", page, page + 1, MyProjectPrint.MyPageCounter)
        Else
            ToolLabelPage.Text = String.Format(" {0} / {1} ", page, MyProjectPrint.MyPageCounter)
        End If
    End Sub
    ''' <summary>
    ''' Recomputes zoom and paging button states from the current zoom, the hosted page counter and
    ''' DisplayPageCount; every toolbar handler calls it after changing the view.
    ''' </summary>
    Private Sub SetButtonEnabled()
        'ページ送りを表示する
        ToolButtonZoomO.Enabled = PreviewDialog.PrintPreviewControl.Zoom > PreviewZoomMin
        ToolButtonZoomI.Enabled = PreviewDialog.PrintPreviewControl.Zoom < PreviewZoomMax
        Dim tsCHNumPage As ToolStripControlHost
        Dim numPage As NumericUpDown
        ' Reaches the same toolbar and index-10 page host as the click handlers, but through the
        ' dialog, so it needs no sender.
        Dim PreviewToolStrip As ToolStrip = PreviewDialog.Controls(1)
        tsCHNumPage = CType(PreviewToolStrip.Items(10), ToolStripControlHost)
        numPage = CType(tsCHNumPage.Control, NumericUpDown)
        ' Prev is on for any page after the first.
        ToolButtonPrev.Enabled = (numPage.Value > 1)
        ' Next stops one page early in two-page mode: with 5 pages it is on while the counter is
        ' below 5 in single view and below 4 in double view.
        ToolButtonNext.Enabled = (numPage.Value < MyProjectPrint.MyPageCounter - (DisplayPageCount - 1))
    End Sub
    ''' <summary>
    ''' Builds a fixed 62x62 button with its image above its text, loaded from the embedded resource
    ''' of that name in this assembly; the name must match the resource exactly.
    ''' </summary>
    Private Function GetToolStripButton(txt As String, name As String) As Object
        Dim asm As System.Reflection.Assembly
        Dim ToolButton As ToolStripButton
        asm = System.Reflection.Assembly.GetExecutingAssembly()
        ToolButton = New ToolStripButton
        ' AutoSize off keeps every custom button the same size whatever its text.
        ToolButton.AutoSize = False
        ToolButton.AutoToolTip = False
        ToolButton.Size = New System.Drawing.Size(62, 62)
        ToolButton.TextImageRelation = TextImageRelation.ImageAboveText   'テキストを上
        ToolButton.TextAlign = ContentAlignment.BottomCenter              '文字位置
        ToolButton.Text = txt
        ' A new Bitmap is read from the resource stream each time, so each button has its own
        ' image.
        ToolButton.Image = New System.Drawing.Bitmap(asm.GetManifestResourceStream(name))
        Return ToolButton
    End Function
    ''' <summary>
    ''' Builds an auto-sized label placed at the right end of the toolbar, used for the
    ''' page-position text.
    ''' </summary>
    Private Function GetToolStripLabel(txt As String) As Object
        Dim ToolLabel As New ToolStripLabel
        ToolLabel.AutoSize = True
        ToolLabel.AutoToolTip = False
        ToolLabel.Alignment = ToolStripItemAlignment.Right   '文字位置
        ToolLabel.Text = txt
        Return ToolLabel
    End Function
#End Region

#Region "印刷開始・印刷終了・ページイベント"
    ''' <summary>
    ''' Turns the two radio groups into one of four print modes, then passes the element flag and
    ''' the project to ProjectPrint before it starts a run, for preview and real printing alike.
    ''' </summary>
    Private Sub PrintDocumentProject_BeginPrint(sender As Object, e As PrintEventArgs) Handles PrintDocumentProject.BeginPrint
        ' The first radio selects the Kutai pair of modes, otherwise the Sekisan pair; the second
        ' radio then picks Waku or Koku within that pair.
        If RadioKutai.Checked Then
            If RadioWaku.Checked Then
                MyProjectPrint.PrintMode = ProjectPrint.PrintModeType.KutaiWaku
            Else
                MyProjectPrint.PrintMode = ProjectPrint.PrintModeType.KutaiKoku
            End If
        Else
            If RadioWaku.Checked Then
                MyProjectPrint.PrintMode = ProjectPrint.PrintModeType.SekisanWaku
            Else
                MyProjectPrint.PrintMode = ProjectPrint.PrintModeType.SekisanKoku
            End If
        End If
        ' The project is set again on every run, so ProjectPrint always prints the form's current
        ' project object.
        MyProjectPrint.PrintElement = CheckBui.Checked
        MyProjectPrint.PrintProject = MyProject
        MyProjectPrint.BeginPrint()
    End Sub

    ''' <summary>
    ''' After the preview finishes rendering, clicks the one-page button to reset the view and
    ''' label, and selects "All" so the range boxes show 1 to the page count just produced.
    ''' </summary>
    Private Sub PrintDocumentProject_EndPrint(sender As Object, e As PrintEventArgs) Handles PrintDocumentProject.EndPrint
        MyProjectPrint.EndPrint()
        ' Only for preview: during a real print the preview dialog and its toolbar stay as they
        ' were.
        If MyProjectPrint.PrintPreview = True Then
            'プレビューなら１ページボタンクリック
            ToolButton1Page.PerformClick()
            RadioPrintAll.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Preview renders every page; real printing skips to the start page, prints one page per
    ''' event, and stops after the end page.
    ''' </summary>
    Private Sub PrintDocumentProject_PrintPage(sender As Object, e As PrintPageEventArgs) Handles PrintDocumentProject.PrintPage
        ' PrintPreview is set False only by ToolButtonPrint_Click, so this branch runs only for
        ' prints started from the preview toolbar.
        If Not MyProjectPrint.PrintPreview = True Then
            '画面から印刷する場合は、指定されたページから印刷
            '設定された開始頁まで空読み
            While Not MyProjectPrint.MyPageCounter >= Integer.Parse(TextPageF.Text) - 1
                ' Pages before the start are produced on the same event arguments and then
                ' replaced; with a start of 3, pages 1 and 2 are produced here and page 3 below.
                ' The loop relies on each PrintPage call moving MyPageCounter forward.
                MyProjectPrint.PrintPage(sender, e)
            End While
            ' Produces the page that is actually sent for this event.
            MyProjectPrint.PrintPage(sender, e)
            ' Ends the job once the counter equals the end page, even if ProjectPrint would return
            ' more pages.
            If MyProjectPrint.MyPageCounter = Integer.Parse(TextPageT.Text) Then
                e.HasMorePages = False
            End If
        Else
            'プレビューならページ設定の頁に関係なく印刷
            MyProjectPrint.PrintPage(sender, e)
        End If
    End Sub


#End Region

#Region "データグリッドビュー初期化"
    ''' <summary>
    ''' Prepares the floor grid: general setup, the DISPLAY_FLOOR layout, then all four columns set
    ''' read-only with fixed header alignment and a highlighted name column. Rows are cleared but
    ''' columns kept, and LoadProject fills them.
    ''' </summary>
    Private Sub InitDataGridFloor()
        Dim dgv As DataGridView = DgvFloor
        '初期化
        CommonGui.InitGridView(dgv)
        ' The column indexes below follow ColumnIndexType, so the grid's columns must be in the
        ' order name, path, height, level.
        CommonGui.JustGridView(dgv, DISPLAY_FLOOR)
        'すべてクリアしてから再設定
        'ただし、列情報はクリアしない
        dgv.Rows.Clear()
        '列は編集不可               
        dgv.Columns(ColumnIndexType.名称).ReadOnly = True
        ' All four columns are read-only; the rows change only by reloading from the project.
        dgv.Columns(ColumnIndexType.パス).ReadOnly = True
        dgv.Columns(ColumnIndexType.階高).ReadOnly = True
        dgv.Columns(ColumnIndexType.基準高).ReadOnly = True
        dgv.Columns(ColumnIndexType.名称).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgv.Columns(ColumnIndexType.パス).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        dgv.Columns(ColumnIndexType.階高).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgv.Columns(ColumnIndexType.基準高).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgv.Columns(ColumnIndexType.名称).DefaultCellStyle.ForeColor = Color.Black
        dgv.Columns(ColumnIndexType.名称).DefaultCellStyle.BackColor = Color.LightGreen
    End Sub
    ''' <summary>
    ''' Same setup as the floor grid but using DISPLAY_CRUDE; its height and level columns are left
    ''' empty by LoadProject.
    ''' </summary>
    Private Sub InitDataGridCrude()
        Dim dgv As DataGridView = DgvCrude
        CommonGui.InitGridView(dgv)
        CommonGui.JustGridView(dgv, DISPLAY_CRUDE)
        'すべてクリアしてから再設定
        'ただし、列情報はクリアしない
        dgv.Rows.Clear()
        '列は編集不可
        dgv.Columns(ColumnIndexType.名称).ReadOnly = True
        dgv.Columns(ColumnIndexType.パス).ReadOnly = True
        dgv.Columns(ColumnIndexType.階高).ReadOnly = True
        dgv.Columns(ColumnIndexType.基準高).ReadOnly = True
        dgv.Columns(ColumnIndexType.名称).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgv.Columns(ColumnIndexType.パス).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        dgv.Columns(ColumnIndexType.階高).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgv.Columns(ColumnIndexType.基準高).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgv.Columns(ColumnIndexType.名称).DefaultCellStyle.ForeColor = Color.Black
        dgv.Columns(ColumnIndexType.名称).DefaultCellStyle.BackColor = Color.LightGreen
    End Sub

#End Region

#Region "プロジェクト読込"

    ''' <summary>
    ''' Rebuilds the labels, checkbox, memo and both grids from the project, and can be called again
    ''' after an external run. The memo line endings are made uniform: "a\nb\r\nc" becomes
    ''' "a\r\nb\r\nc", because CRLF is first reduced to LF and then every LF expanded.
    ''' </summary>
    Private Sub LoadProject()
        LabelProjName.Text = MyProject.ProjectName
        'バージョン
        LabelPfeVersion.Text = "ひらいだしくん Ver " & MyProject.PfeVersion
        CheckBox1.Checked = MyProject.Closed
        ' An empty path for the project's version paints the version label red with a tooltip; the
        ' color is not reset when a path exists.
        If MyProjectSetting.GetPfeVerExePath(MyProject.PfeVersion) = "" Then
            LabelPfeVersion.BackColor = Color.Red
            ToolTip1.SetToolTip(LabelPfeVersion, "設定されたバージョンのプログラムが設定されていません")
        End If

        '--------------------------'
        'メモの初期値取得と設定
        TextMemo.Text = MyProject.Memo.Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf)
        '落下フロア
        Dim dgv As DataGridView = DgvFloor
        ' The path column shows only the file name; the full path goes in the tooltip.
        dgv.Columns(ColumnIndexType.パス).HeaderCell.Value = "ファイル名"
        dgv.Rows.Clear()
        ' Rows are added in list order, so row index i always matches FloorList(i), which the
        ' double-click handler relies on.
        For i = 0 To MyProject.FloorList.Count - 1
            dgv.Rows.Add()
            dgv(ColumnIndexType.名称, i).Value = MyProject.FloorList(i).DataName
            ' GetFileName of an empty path gives an empty cell.
            dgv(ColumnIndexType.パス, i).Value = System.IO.Path.GetFileName(MyProject.FloorList(i).PathValue)
            dgv(ColumnIndexType.階高, i).Value = MyProject.FloorList(i).HeightValue
            dgv(ColumnIndexType.基準高, i).Value = MyProject.FloorList(i).LevelValue

            dgv(ColumnIndexType.パス, i).ToolTipText = MyProject.FloorList(i).PathValue
            ' The error icon text comes from checking the row's companion files; it is empty when
            ' the main file itself is missing.
            dgv(ColumnIndexType.パス, i).ErrorText = GetErrorTextFromDataFile(MyProject.FloorList(i).PathValue)
            ' PathCheck set shows the path and height in gray, otherwise black.
            dgv(ColumnIndexType.パス, i).Style.ForeColor = If(MyProject.FloorList(i).PathCheck, Color.Gray, Color.Black)
            dgv(ColumnIndexType.階高, i).Style.ForeColor = If(MyProject.FloorList(i).PathCheck, Color.Gray, Color.Black)
        Next
        '表示設定
        CommonGui.JustGridView(dgv, DISPLAY_FLOOR)
        ' Clearing the selection after the rebuild leaves no row highlighted until the grid gets
        ' focus.
        dgv.ClearSelection()

        '【数量】
        dgv = DgvCrude
        dgv.Columns(ColumnIndexType.パス).HeaderCell.Value = "ファイル名"
        dgv.Rows.Clear()
        For i = 0 To MyProject.CrudeList.Count - 1
            dgv.Rows.Add()
            dgv(ColumnIndexType.名称, i).Value = MyProject.CrudeList(i).DataName
            dgv(ColumnIndexType.パス, i).Value = System.IO.Path.GetFileName(MyProject.CrudeList(i).PathValue)
            dgv(ColumnIndexType.階高, i).Value = String.Empty
            dgv(ColumnIndexType.基準高, i).Value = String.Empty

            dgv(ColumnIndexType.パス, i).ToolTipText = MyProject.CrudeList(i).PathValue
            dgv(ColumnIndexType.パス, i).ErrorText = GetErrorTextFromDataFile(MyProject.CrudeList(i).PathValue)
            dgv(ColumnIndexType.パス, i).Style.ForeColor = If(MyProject.CrudeList(i).PathCheck, Color.Gray, Color.Black)
            dgv(ColumnIndexType.階高, i).Style.ForeColor = If(MyProject.CrudeList(i).PathCheck, Color.Gray, Color.Black)
        Next
        '表示設定
        CommonGui.JustGridView(dgv, DISPLAY_CRUDE)
        dgv.ClearSelection()
        ' The crude panel is placed 3 pixels below the floor panel at the same width, so the
        ' layout follows the floor grid's size.
        PanelCrude.Top = PanelFloor.Top + PanelFloor.Height + 3
        PanelCrude.Width = PanelFloor.Width
    End Sub

    ''' <summary>
    ''' Checks a data file's companions in order and returns the message for the first one missing,
    ''' or empty when all exist or the main file itself is missing. Example: for D:\w\A.PXA it
    ''' checks D:\w\A.PXAB, then A.PXAS, then A.jpg.
    ''' </summary>
    Private Function GetErrorTextFromDataFile(pathName As String) As String
        ' No main file means there is nothing to verify, so no error is shown for rows without
        ' data.
        If Not System.IO.File.Exists(pathName) Then
            Return String.Empty
        End If
        ' Each step rebuilds the name from the same folder and base name, so only the extension
        ' changes from step to step.
        pathName = Path.GetDirectoryName(pathName) + "\" + Path.GetFileNameWithoutExtension(pathName) + ".PXAB"
        If Not System.IO.File.Exists(pathName) Then
            Return "躯体数量データファイルが見つかりません。"
        End If
        ' The quantity check comes second, after the .PXAB file exists.
        pathName = Path.GetDirectoryName(pathName) + "\" + Path.GetFileNameWithoutExtension(pathName) + ".PXAS"
        If Not System.IO.File.Exists(pathName) Then
            Return "積算数量データファイルが見つかりません。"
        End If
        ' The screenshot is checked last and does not stop the other checks from passing.
        pathName = Path.GetDirectoryName(pathName) + "\" + Path.GetFileNameWithoutExtension(pathName) + ".jpg"
        If Not System.IO.File.Exists(pathName) Then
            Return "スクリーンショットが見つかりません。"
        End If
        Return String.Empty
    End Function

#End Region

    ''' <summary>
    ''' Returns True after showing the configured path and a warning when the program file for the
    ''' project's version does not exist; both double-click handlers exit on True.
    ''' </summary>
    Private Function IsErrorExeFile() As Boolean
        If Not System.IO.File.Exists(MyProjectSetting.GetPfeExePath(MyProject.PfeVersion)) Then
            MessageDialog.Show({MyProjectSetting.GetPfeExePath(MyProject.PfeVersion),
                                "ひらいだしくんのアプリケーションが見つかりません。",
                                "設定を確認して再実行してください。"},
                               "ひらいだしくんの起動",
                               MessageBoxButtons.OK,
                               MessageBoxIcon.Exclamation,
                               MessageBoxDefaultButton.Button1)
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Reads a printer's level-2 information by name; throws Win32Exception when open or read
    ''' fails, and releases the handle and buffer in every case.
    ''' </summary>
    Public Shared Function GetPrinterInfo(ByVal printerName As String) As PRINTER_INFO_2
        Dim hPrinter As IntPtr
        ' Passing Nothing for the defaults uses the printer's default access; the last Win32 error
        ' is turned into the exception.
        If OpenPrinter(printerName, hPrinter, Nothing) = False Then
            Throw New Win32Exception(Marshal.GetLastWin32Error())
        End If

        Dim buf As IntPtr = IntPtr.Zero
        Dim needed, retCode As Integer
        Dim pi2 As PRINTER_INFO_2
        Try
            ' A null buffer with size 0 asks only for the required size in needed; its return
            ' value is ignored because this call is expected to report a too-small buffer.
            GetPrinter(hPrinter, 2, buf, 0, needed)
            ' A zero or negative size means the size query failed, so no buffer is allocated.
            If needed <= 0 Then
                Throw New System.Exception("GetPrinter() Error")
            End If

            ' The buffer is sized exactly as reported; the second call writes the record and the
            ' strings it points to into it.
            buf = Marshal.AllocHGlobal(needed)
            If GetPrinter(hPrinter, 2, buf, needed, retCode) = False Then
                Throw New Win32Exception(Marshal.GetLastWin32Error())
            End If

            ' The pointer fields pDevMode and pSecurityDescriptor point into this buffer, which
            ' Finally frees, so they must not be dereferenced after return.
            pi2 = CType(Marshal.PtrToStructure(buf, GetType(PRINTER_INFO_2)), PRINTER_INFO_2)

        Finally
            ' ClosePrinter runs first and FreeHGlobal second; buf is still IntPtr.Zero if the size
            ' query threw before allocation.
            ClosePrinter(hPrinter)
            Marshal.FreeHGlobal(buf)
        End Try

        Return pi2
    End Function
End Class
