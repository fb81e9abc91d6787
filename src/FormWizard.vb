' Runs a four-tab dialog that creates or edits one Project. LoadProject copies the project and the
' saved settings into the controls, leaving the second tab rebuilds the rows of the three grids
' from the floor counts, and OK runs SaveProject, which writes the controls back into
' MyProjectData, the value ProjectValue returns. DgvFloor and DgvHeight hold one row per floor in
' matching order, keyed by the 分類 column, and 同下 changes in DgvFloor are copied into the same row
' of DgvHeight. Tab changes are validated only after the form is shown, and focus inside the grids
' skips read-only cells through a deferred SetCurrentCell.
Imports Microsoft.VisualBasic
Imports Microsoft.Win32
Imports System.ComponentModel
Imports System.Windows.Forms.TabControl
Imports System.Text.RegularExpressions

Public Class FormWizard

    ''' <summary>
    ''' Signature used to hand a grid to SetCurrentCell through BeginInvoke from the
    ''' CurrentCellChanged handlers.
    ''' </summary>
    Public Delegate Sub MyDelegate(ByVal dgv As DataGridView)

#Region  "定数"

    ''' <summary>
    ''' Values 0 to 3 match the tab page indexes of TabProject, so they are compared directly with
    ''' SelectedIndex and TabPageIndex.
    ''' </summary>
    Private Enum TabIndexType As Integer
        Step1
        Step2
        Step3
        Step4
    End Enum

    ''' <summary>
    ''' One index set shared by all three grids. 階高 and 基準高 are pinned to 2 and 3, the same indexes
    ''' as パス and 参照, because DgvHeight keeps its heights where the floor grids keep path and
    ''' button; 分類 and 削除 then continue at 4 and 5. So 名称, 同下 and 分類 address the same column in
    ''' every grid, which lets one row search by 分類 and one 同下 copy work across the grids.
    ''' </summary>
    Private Enum ColumnIndexType As Integer
        名称
        同下
        パス
        参照
        階高 = 2
        基準高 = 3
        分類
        削除
    End Enum

    ''' <summary>
    ''' Counts handed to CommonGui.JustGridView, the first for the floor and height grids, the
    ''' second for the crude grid.
    ''' </summary>
    Private Const DISPLAY_FLOOR As Integer = 10
    Private Const DISPLAY_CRUDE As Integer = 1
    ''' <summary>
    ''' Registry value under which SelectPxaFile records the last chosen data file path.
    ''' </summary>
    Private ReadOnly RegistryKeyPxaFile As String = "HKEY_CURRENT_USER\Software\Evdera\ひらいだしくん Manager\PxaFile"

#End Region

#Region  "メンバー変数"

    ''' <summary>
    ''' False until the Shown event; while False, TabProject_Deselecting checks nothing, so the tab
    ''' switching done inside the Load handler cannot be cancelled.
    ''' </summary>
    Dim IsShown As Boolean = False
    ''' <summary>
    ''' Every saved project, loaded when the form object is built and before either constructor body
    ''' runs; it feeds the classification list and the duplicate-name check in IsErrorStep1.
    ''' </summary>
    Dim MyProjectCollection As ProjectCollection = ProjectIO.LoadProject
    Dim MyClassfyCollection As ClassfyCollection
    Dim MyProjectSetting As ProjectSetting
    Dim MyProjectData As Project
    ''' <summary>
    ''' Name the project had when the form opened; IsErrorStep1 lets the user keep it even though
    ''' MyProjectCollection also holds it.
    ''' </summary>
    Dim MyProjectName As String

#End Region

#Region  "プロパティ"

    ''' <summary>
    ''' Returns MyProjectData; after OK it carries what SaveProject wrote, and LoadProject may
    ''' already have changed its PfeVersion when the form loaded.
    ''' </summary>
    Public ReadOnly Property ProjectValue() As Project
        Get
            Return MyProjectData
        End Get
    End Property

#End Region

#Region  "コンストラクタ"

    ''' <summary>
    ''' Builds the classification choices from every saved project: empty names are skipped and each
    ''' name is added once, in order of first appearance, so names A, empty, B, A give the list A,
    ''' B. The title marks the form as creating a new project.
    ''' </summary>
    Public Sub New(ByVal myProject As Project)
        MyProjectData = myProject
        MyProjectName = myProject.ProjectName
        MyClassfyCollection = New ClassfyCollection
        For Each proj As Project In MyProjectCollection
            If String.IsNullOrEmpty(proj.ClassfyName) Then Continue For
            If MyClassfyCollection.IndexOf(proj.ClassfyName) < 0 Then MyClassfyCollection.Add(proj.ClassfyName)
        Next
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        Me.Text = "プロジェクト情報＜新規作成＞"
    End Sub

    ''' <summary>
    ''' Same setup as the one-argument constructor; modify chooses between the plain title and the
    ''' new-project title.
    ''' </summary>
    Public Sub New(ByVal myProject As Project, ByVal modify As Boolean)
        MyProjectData = myProject
        MyProjectName = myProject.ProjectName
        MyClassfyCollection = New ClassfyCollection
        For Each proj As Project In MyProjectCollection
            If String.IsNullOrEmpty(proj.ClassfyName) Then Continue For
            If MyClassfyCollection.IndexOf(proj.ClassfyName) < 0 Then MyClassfyCollection.Add(proj.ClassfyName)
        Next
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        If modify = True Then
            Me.Text = "プロジェクト情報"
        Else
            Me.Text = "プロジェクト情報＜新規作成＞"
        End If
    End Sub

#End Region

#Region  "イベントハンドラ"

    Private Sub PrjWizard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Settings must be loaded before LoadProject, which reads the program paths from them, and
        ' the grids need their column setup before LoadProject fills their rows.
        MyProjectSetting = ProjectIO.LoadSetting()
        CommonGui.SetWindowLocation(Me)
        CommonGui.ClearControlsContents(Me.Controls)
        LabelMessage.Text = Nothing

        Me.SetStyle(ControlStyles.Selectable, False)
        ' Owner drawing hands each tab header to TabProject_DrawItem.
        TabProject.DrawMode = TabDrawMode.OwnerDrawFixed

        InitDataGridFloor()
        InitDataGridCrude()
        InitDataGridHeight()
        LoadProject()

        ' Switching to the second tab and back while IsShown is still False raises
        ' SelectedIndexChanged, so the buttons are set for step 1, and Deselected for both pages,
        ' so the name labels are copied and all three grids are rebuilt from the floor counts just
        ' loaded.
        TabProject.SelectedIndex = 1
        TabProject.SelectedIndex = 0
        ComboBox1.Items.Clear()
        For Each itm As String In MyClassfyCollection
            ComboBox1.Items.Add(itm)
        Next

    End Sub

    Private Sub PrjWizard_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Validation of tab changes starts from here; focus then moves forward from the tab
        ' control.
        IsShown = True
        Me.SelectNextControl(TabProject, True, True, True, True)
    End Sub

    ''' <summary>
    ''' Stepping back still raises Deselecting, so an error on the current page blocks it too.
    ''' </summary>
    Private Sub BtnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBack.Click
        If TabProject.SelectedIndex > TabIndexType.Step1 Then
            TabProject.SelectedIndex -= 1
        End If
    End Sub

    Private Sub BtnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnNext.Click
        ' Stops at the last page; the move itself can be cancelled by TabProject_Deselecting.
        If TabProject.SelectedIndex < TabProject.TabCount - 1 Then
            TabProject.SelectedIndex += 1
        End If
    End Sub

    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        ' IsErrorStep4 returns False, so a click saves and closes whenever the button is enabled;
        ' IsErrorStep1 disables the button while the name is invalid.
        If CBool(IsErrorStep4()) Then
            Return
        End If
        SaveProject()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub TabProject_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles TabProject.DrawItem

        Dim tb As TabControl = CType(sender, TabControl)
        Dim tp As TabPage = tb.TabPages.Item(e.Index)
        Dim txRect As RectangleF
        Dim txBrush As Brush
        Dim bgRect As RectangleF
        Dim bgBrush As Brush
        ' Selected tab: lavender fill starting 4 pixels in from the left, red text centred in the
        ' full bounds. Other tabs: white fill, gray text centred in the bounds lowered by 6
        ' pixels.
        If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then

            bgRect = New RectangleF(e.Bounds.Left + 4, e.Bounds.Top + 0, e.Bounds.Width - 4, e.Bounds.Height - 0)
            txRect = New RectangleF(e.Bounds.Left + 0, e.Bounds.Top + 0, e.Bounds.Width - 0, e.Bounds.Height - 0)
            txBrush = Brushes.Red
            bgBrush = Brushes.Lavender

        Else

            bgRect = New RectangleF(e.Bounds.Left + 0, e.Bounds.Top + 0, e.Bounds.Width - 0, e.Bounds.Height - 0)
            txRect = New RectangleF(e.Bounds.Left + 0, e.Bounds.Top + 6, e.Bounds.Width - 0, e.Bounds.Height - 6)
            txBrush = Brushes.Gray
            bgBrush = Brushes.White

        End If

        Dim sf As New StringFormat
        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Center

        e.Graphics.FillRectangle(bgBrush, bgRect)
        e.Graphics.DrawString(tp.Text, e.Font, txBrush, txRect, sf)

    End Sub

    Private Sub TabProject_Deselecting(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles TabProject.Deselecting
        Dim tb As TabControl = CType(sender, TabControl)
        ' Before Shown nothing is checked; afterwards a page whose check reports an error cannot
        ' be left, and each IsErrorStep function also writes its own message.
        If Not IsShown Then
            Return
        End If
        Select Case e.TabPageIndex
            Case TabIndexType.Step1
                e.Cancel = CBool(IsErrorStep1())
            Case TabIndexType.Step2
                e.Cancel = CBool(IsErrorStep2())
            Case TabIndexType.Step3
                e.Cancel = CBool(IsErrorStep3())
            Case TabIndexType.Step4
                e.Cancel = CBool(IsErrorStep4())
        End Select
    End Sub

    Private Sub TabProject_Deselected(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TabControlEventArgs) Handles TabProject.Deselected
        Dim tb As TabControl = CType(sender, TabControl)
        ' Runs only after a page was left successfully: leaving step 1 copies the project name to
        ' the headers of the later pages, and leaving step 2 adapts the grid rows to the floor
        ' counts.
        Select Case e.TabPageIndex
            Case TabIndexType.Step1
                LabelData21.Text = TextData11.Text
                LabelData31.Text = TextData11.Text
                LabelData41.Text = TextData11.Text
            Case TabIndexType.Step2
                ' DgvHeight is rebuilt before DgvFloor, as in LoadProject: a DgvFloor 同下 change
                ' writes the same row of DgvHeight, so that grid must already hold the new rows.
                SetGridView(DgvHeight)
                SetGridView(DgvFloor)
                SetGridView(DgvCrude)
            Case TabIndexType.Step3
            Case TabIndexType.Step4
        End Select
    End Sub

    Private Sub TabProject_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabProject.SelectedIndexChanged
        Dim tb As TabControl = CType(sender, TabControl)
        Me.SelectNextControl(tb, True, True, True, True)
        BtnBack.Visible = (tb.SelectedIndex > TabIndexType.Step1)
        BtnNext.Visible = (tb.SelectedIndex < TabIndexType.Step4)
        BtnOK.Visible = (tb.SelectedIndex = TabIndexType.Step4)
    End Sub

    Private Sub TextData11_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextData11.TextChanged, TextData12.TextChanged
        Dim tb As ExTextBox = CType(sender, ExTextBox)
        ' Rechecking the name on every keystroke keeps the message and the Next and OK buttons
        ' current; the contractor name is not checked.
        Select Case tb.Name
            Case "TextData11"
                IsErrorStep1()
            Case "TextData12"
        End Select
    End Sub

    Private Sub TextData22_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles TextData22.TextChanged, TextData23.TextChanged, TextData24.TextChanged, TextData25.TextChanged, TextData26.TextChanged
        Dim tb As ExTextBox = CType(sender, ExTextBox)
        ' Normalises the count fields to whole numbers, which SetGridView and SaveProject parse
        ' with Integer.Parse. Val reads the leading number, so 05 becomes 5, pasted 12abc becomes
        ' 12 and empty text becomes 0; the rewrite raises TextChanged again, and that pass finds
        ' the text already normalised. The caret returns to the end after the rewrite.
        Dim value As Double = Val(tb.Text)
        tb.Text = value.ToString("0")
        tb.SelectionStart = tb.Text.Length
    End Sub

    Private Sub TextData22_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles _
        TextData22.KeyDown, TextData23.KeyDown, TextData24.KeyDown, TextData25.KeyDown, TextData26.KeyDown
        Select Case e.KeyCode
            Case Keys.Home
                e.Handled = True
        End Select
    End Sub

    Private Sub TextData22_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
        TextData22.KeyPress, TextData23.KeyPress, TextData24.KeyPress, TextData25.KeyPress, TextData26.KeyPress
        ' Only digits and Backspace are accepted from the keyboard, so counts cannot be negative
        ' or fractional; pasted text is handled by Val in TextChanged.
        Select Case e.KeyChar
            Case Chr(Keys.Back)
            Case "0"c To "9"c
            Case Else
                e.Handled = True
        End Select
    End Sub
#End Region

#Region  "DataGridView Floor/Crude のイベントハンドラ"

    Private Sub DgvFloor_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles DgvFloor.Enter, DgvCrude.Enter
        Dim dgv As DataGridView = CType(sender, DataGridView)
        ' Mono raises Enter again when the grid's own editing control takes the focus; moving the
        ' current cell then would restart the edit in an endless round.
        If dgv.IsCurrentCellInEditMode Then Return
        ' Entering the grid normally starts at the top-left cell and entering with Shift held, as
        ' with Shift+Tab, at the bottom-right; if that cell is read-only, CurrentCellChanged then
        ' moves on to the nearest editable one.
        If (System.Windows.Forms.Control.ModifierKeys And Keys.Shift) <> Keys.Shift Then
            dgv.CurrentCell = dgv.Item(0, 0)
            dgv.CurrentCell.Selected = True
        Else
            dgv.CurrentCell = dgv.Item(dgv.ColumnCount - 1, dgv.RowCount - 1)
            dgv.CurrentCell.Selected = True
        End If
    End Sub

    Private Sub DgvFloor_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles DgvFloor.Leave, DgvCrude.Leave
        Dim dgv As DataGridView = CType(sender, DataGridView)
        ' Leaves no highlighted cell behind once focus moves to another control.
        dgv.ClearSelection()
    End Sub

    Private Sub DgvFloor_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DgvFloor.CellEnter, DgvCrude.CellEnter
        Dim dgv As DataGridView = CType(sender, DataGridView)
        ' Editing starts as soon as an editable cell is reached, with its text selected, so typing
        ' replaces it without a click or F2.
        If Not dgv.CurrentCell.ReadOnly Then
            dgv.BeginEdit(True)
        End If
    End Sub

    Private Sub DgvFloor_CellLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DgvFloor.CellLeave, DgvCrude.CellLeave
        Dim dgv As DataGridView = CType(sender, DataGridView)

    End Sub

    Private Sub DgvFloor_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles DgvFloor.CellPainting, DgvCrude.CellPainting
        Dim dgv As DataGridView = CType(sender, DataGridView)
        If e.ColumnIndex < 0 Then Return
        If e.RowIndex < 0 Then Return
        ' Every cell is painted without the focus rectangle. Read-only check box and button cells
        ' are painted without content, so a disabled 同下, 参照 or 削除 shows only the background
        ' DgvFloor_CellStateChanged set.
        Dim pp As DataGridViewPaintParts = e.PaintParts And Not DataGridViewPaintParts.Focus
        If dgv(e.ColumnIndex, e.RowIndex).ReadOnly Then
            If TypeOf dgv(e.ColumnIndex, e.RowIndex) Is DataGridViewCheckBoxCell Then
                pp = pp And Not DataGridViewPaintParts.ContentForeground
                pp = pp And Not DataGridViewPaintParts.ContentBackground
            End If
            If TypeOf dgv(e.ColumnIndex, e.RowIndex) Is DataGridViewButtonCell Then
                pp = pp And Not DataGridViewPaintParts.ContentForeground
                pp = pp And Not DataGridViewPaintParts.ContentBackground
            End If
        End If
        e.Paint(e.ClipBounds, pp)
        e.Handled = True
    End Sub

    Private Sub DgvFloor_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DgvFloor.CellContentClick, DgvCrude.CellContentClick
        Dim dgv As DataGridView = CType(sender, DataGridView)
        ' Both buttons only change the パス cell, which then runs DgvFloor_CellValueChanged and so
        ' reaches rows above that have 同下 checked. A read-only button ignores clicks, and a
        ' cancelled dialog or refused confirmation leaves the path as it was.
        Select Case e.ColumnIndex
            Case ColumnIndexType.名称
            Case ColumnIndexType.同下
            Case ColumnIndexType.パス
            Case ColumnIndexType.参照
                If dgv(e.ColumnIndex, e.RowIndex).ReadOnly Then
                    Return
                End If
                Dim path As String = SelectPxaFile(CType(dgv(ColumnIndexType.パス, e.RowIndex).Value, String))
                If Not String.IsNullOrEmpty(path) Then
                    dgv(ColumnIndexType.パス, e.RowIndex).Value = path
                End If
            Case ColumnIndexType.削除
                If dgv(e.ColumnIndex, e.RowIndex).ReadOnly Then
                    Return
                End If
                If MsgBox("パスを削除しますか？", MsgBoxStyle.OkCancel) <> MsgBoxResult.Ok Then
                    Return
                End If
                dgv(ColumnIndexType.パス, e.RowIndex).Value = ""
        End Select
    End Sub

    Private Sub DgvFloor_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DgvFloor.CellValueChanged, DgvCrude.CellValueChanged
        Dim dgv As DataGridView = CType(sender, DataGridView)
        If e.RowIndex < 0 Then
            Return
        End If
        ' Rows run from the highest floor down, so row+1 is the floor below. Writing a cell here
        ' raises this event again for that cell, which makes changes climb a chain. Example: rows
        ' 3F, 2F, 1F with 同下 checked on 3F and 2F; choosing a path for 1F copies it to 2F, and
        ' that change copies it to 3F.
        Select Case e.ColumnIndex
            Case ColumnIndexType.名称
            Case ColumnIndexType.同下
                ' パス stays read-only in both branches, so a path is only set through 参照 and 削除; a
                ' checked row copies the path of the row below and loses its buttons, an unchecked
                ' row gets them back and keeps the copied path.
                If CBool(dgv(ColumnIndexType.同下, e.RowIndex).Value) Then
                    dgv(ColumnIndexType.パス, e.RowIndex).ReadOnly = True
                    If e.RowIndex < dgv.RowCount - 1 Then
                        dgv(ColumnIndexType.パス, e.RowIndex).Value = dgv(ColumnIndexType.パス, e.RowIndex + 1).Value
                    End If
                    dgv(ColumnIndexType.参照, e.RowIndex).ReadOnly = True
                    dgv(ColumnIndexType.削除, e.RowIndex).ReadOnly = True
                Else
                    dgv(ColumnIndexType.パス, e.RowIndex).ReadOnly = True
                    dgv(ColumnIndexType.参照, e.RowIndex).ReadOnly = False
                    dgv(ColumnIndexType.削除, e.RowIndex).ReadOnly = False
                End If
                ' Copies a floor's 同下 state into the same row of DgvHeight. This relies on both
                ' grids holding the same floors in the same row order; crude rows have no height.
                If dgv Is DgvFloor Then DgvHeight(e.ColumnIndex, e.RowIndex).Value = dgv(e.ColumnIndex, e.RowIndex).Value
            Case ColumnIndexType.パス
                ' Only the row directly above is written; rows further up are reached through the
                ' event this write raises.
                If e.RowIndex > 0 AndAlso CBool(dgv(ColumnIndexType.同下, e.RowIndex - 1).Value) Then
                    dgv(e.ColumnIndex, e.RowIndex - 1).Value = dgv(e.ColumnIndex, e.RowIndex).Value
                End If
            Case ColumnIndexType.参照
            Case ColumnIndexType.分類
            Case ColumnIndexType.削除
        End Select
    End Sub

    Private Sub DgvFloor_CellStateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellStateChangedEventArgs) Handles DgvFloor.CellStateChanged, DgvCrude.CellStateChanged
        Dim dgv As DataGridView = CType(sender, DataGridView)
        Select Case e.StateChanged
            Case DataGridViewElementStates.ReadOnly
                ' Colours follow read-only changes. パス takes the gray look when 参照 of its row is
                ' read-only, meaning it follows the row below, and a pink look when its path can
                ' be chosen; disabled check box and button cells get one colour for text and
                ' background, so together with the painting handler they look empty.
                Select Case e.Cell.ColumnIndex
                    Case ColumnIndexType.名称
                    Case ColumnIndexType.パス
                        If dgv(ColumnIndexType.参照, e.Cell.RowIndex).ReadOnly Then
                            e.Cell.Style.ForeColor = Color.Gray
                            e.Cell.Style.BackColor = Color.Gainsboro
                        Else
                            e.Cell.Style.ForeColor = Color.Black
                            e.Cell.Style.BackColor = Color.LavenderBlush
                        End If
                    Case ColumnIndexType.同下, ColumnIndexType.参照, ColumnIndexType.削除
                        If e.Cell.ReadOnly Then
                            e.Cell.Style.ForeColor = Color.Gainsboro
                            e.Cell.Style.BackColor = Color.Gainsboro
                        Else
                            e.Cell.Style.ForeColor = Color.Black
                            e.Cell.Style.BackColor = Color.White
                        End If
                    Case ColumnIndexType.分類
                    Case Else
                End Select
            Case DataGridViewElementStates.Selected
        End Select
    End Sub

    Private Sub DgvFloor_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DgvFloor.CurrentCellChanged, DgvCrude.CurrentCellChanged
        Dim dgv As DataGridView = CType(sender, DataGridView)
        ' CurrentCell cannot be changed while this event is running, so moving off a read-only
        ' cell is posted with BeginInvoke and done by SetCurrentCell after the handler returns.
        If Not IsNothing(dgv.CurrentCell) AndAlso dgv.CurrentCell.ReadOnly Then
            Dim myDelg As New MyDelegate(AddressOf SetCurrentCell)
            Me.BeginInvoke(myDelg, New Object() {dgv})
        End If
    End Sub

    Private Sub DgvFloor_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DgvFloor.CurrentCellDirtyStateChanged, DgvCrude.CurrentCellDirtyStateChanged
        Dim dgv As DataGridView = CType(sender, DataGridView)
        Select Case dgv.CurrentCellAddress.X
            Case ColumnIndexType.名称
            Case ColumnIndexType.同下
                ' Commits a 同下 click at once, so CellValueChanged and the row copying run on the
                ' click instead of when the cell is left.
                If Not dgv.IsCurrentCellDirty Then Return
                dgv.CommitEdit(DataGridViewDataErrorContexts.Commit)
            Case ColumnIndexType.パス
            Case ColumnIndexType.参照
            Case ColumnIndexType.分類
            Case ColumnIndexType.削除
        End Select
    End Sub

    Private Sub DgvFloor_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DgvFloor.DataError, DgvCrude.DataError
        ' Handling DataError, even with an empty body, keeps DataGridView from showing its default
        ' error dialog.
        Dim dgv As DataGridView = CType(sender, DataGridView)
    End Sub

#End Region

#Region  "DataGridView Height のイベントハンドラ"

    Private Sub DgvHeight_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DgvHeight.EditingControlShowing
        If TypeOf e.Control Is DataGridViewTextBoxEditingControl Then
            Dim dgv As DataGridView = CType(sender, DataGridView)
            Dim dtp As DataGridViewTextBoxEditingControl = CType(e.Control, DataGridViewTextBoxEditingControl)
            ' The grid reuses its text editing control, so the KeyPress filter is removed first
            ' and added again only for 階高 and 基準高; without the removal every edit would add
            ' another subscription.
            RemoveHandler dtp.KeyPress, AddressOf DgvHeight_KeyPress
            If dgv.CurrentCell.ColumnIndex = ColumnIndexType.階高 Then
                AddHandler dtp.KeyPress, AddressOf DgvHeight_KeyPress
            End If
            If dgv.CurrentCell.ColumnIndex = ColumnIndexType.基準高 Then
                AddHandler dtp.KeyPress, AddressOf DgvHeight_KeyPress
            End If
        End If
    End Sub

    Private Sub DgvHeight_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DgvHeight.KeyPress
        ' Allows control keys and digits everywhere and a minus sign only in 基準高, so a floor
        ' height cannot be negative while a level may be. The handler is attached both to the grid
        ' and to its editing control, so sender is checked before being treated as the editing
        ' control.
        If Char.IsControl(e.KeyChar) Then
        ElseIf e.KeyChar >= "0"c AndAlso e.KeyChar <= "9"c Then
        ElseIf e.KeyChar = "-"c Then
            If sender.GetType().Name = "DataGridViewTextBoxEditingControl" Then
                Dim dtp As DataGridViewTextBoxEditingControl = CType(sender, DataGridViewTextBoxEditingControl)
                Dim dgv As DataGridView = dtp.EditingControlDataGridView
                If dgv.CurrentCell.ColumnIndex = ColumnIndexType.階高 Then
                    e.Handled = True
                End If
            End If
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub DgvHeight_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles DgvHeight.Enter
        Dim dgv As DataGridView = CType(sender, DataGridView)
        ' Mono raises Enter again when the grid's own editing control takes the focus; moving the
        ' current cell then would restart the edit in an endless round.
        If dgv.IsCurrentCellInEditMode Then Return
        ' Same entry rule as DgvFloor_Enter: top-left cell normally, bottom-right with Shift held.
        If (Control.ModifierKeys And Keys.Shift) <> Keys.Shift Then
            dgv.CurrentCell = dgv.Item(0, 0)
            dgv.CurrentCell.Selected = True
        Else
            dgv.CurrentCell = dgv.Item(dgv.ColumnCount - 1, dgv.RowCount - 1)
            dgv.CurrentCell.Selected = True
        End If
    End Sub

    Private Sub DgvHeight_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles DgvHeight.Leave
        Dim dgv As DataGridView = CType(sender, DataGridView)
        dgv.ClearSelection()
    End Sub

    Private Sub DgvHeight_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DgvHeight.CellEnter
        Dim dgv As DataGridView = CType(sender, DataGridView)
        If Not dgv.CurrentCell.ReadOnly Then
            dgv.BeginEdit(True)
        End If
    End Sub

    Private Sub DgvHeight_CellLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DgvHeight.CellLeave
        Dim dgv As DataGridView = CType(sender, DataGridView)
    End Sub

    Private Sub DgvHeight_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles DgvHeight.CellPainting
        Dim dgv As DataGridView = CType(sender, DataGridView)
        If e.ColumnIndex < 0 Then Return
        If e.RowIndex < 0 Then Return
        Dim pp As DataGridViewPaintParts = e.PaintParts And Not DataGridViewPaintParts.Focus
        ' Content is hidden by the cell Tag rather than by read-only state: every 同下 cell here is
        ' read-only, but only bottom rows, tagged True by ModifyHeight, hide their box, while
        ' other rows still show the state copied from DgvFloor.
        If CBool(dgv(e.ColumnIndex, e.RowIndex).Tag) AndAlso TypeOf dgv(e.ColumnIndex, e.RowIndex) Is DataGridViewCheckBoxCell Then
            pp = pp And Not DataGridViewPaintParts.ContentForeground
            pp = pp And Not DataGridViewPaintParts.ContentBackground
        End If
        e.Paint(e.ClipBounds, pp)
        e.Handled = True
    End Sub

    Private Sub DgvHeight_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DgvHeight.CellValueChanged
        Dim dgv As DataGridView = CType(sender, DataGridView)
        If e.RowIndex < 0 Then
            Return
        End If
        ' Same chaining as in DgvFloor but for 階高: a row with 同下 set takes the height of the row
        ' below and cannot be edited, and an edited height climbs to each row above that has 同下
        ' set. 同下 here is filled by LoadProject and afterwards changed by
        ' DgvFloor_CellValueChanged and ModifyHeight.
        Select Case e.ColumnIndex
            Case ColumnIndexType.名称
            Case ColumnIndexType.同下
                If CBool(dgv(ColumnIndexType.同下, e.RowIndex).Value) Then
                    dgv(ColumnIndexType.階高, e.RowIndex).ReadOnly = True
                    If e.RowIndex < dgv.RowCount - 1 Then
                        dgv(ColumnIndexType.階高, e.RowIndex).Value = dgv(ColumnIndexType.階高, e.RowIndex + 1).Value
                    End If
                Else
                    dgv(ColumnIndexType.階高, e.RowIndex).ReadOnly = False
                End If
            Case ColumnIndexType.階高
                If e.RowIndex > 0 AndAlso CBool(dgv(ColumnIndexType.同下, e.RowIndex - 1).Value) Then
                    dgv(e.ColumnIndex, e.RowIndex - 1).Value = dgv(e.ColumnIndex, e.RowIndex).Value
                End If
        End Select
    End Sub

    Private Sub DgvHeight_CellStateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellStateChangedEventArgs) Handles DgvHeight.CellStateChanged
        Dim dgv As DataGridView = CType(sender, DataGridView)
        Select Case e.StateChanged
            Case DataGridViewElementStates.ReadOnly
                ' 基準高 turns gray while read-only and white while editable; 同下 gets one colour for
                ' text and background so a disabled box looks empty.
                Select Case e.Cell.ColumnIndex
                    Case ColumnIndexType.名称
                    Case ColumnIndexType.基準高
                        If e.Cell.ReadOnly Then
                            e.Cell.Style.ForeColor = Color.Gray
                            e.Cell.Style.BackColor = Color.Gainsboro
                        Else
                            e.Cell.Style.ForeColor = Color.Black
                            e.Cell.Style.BackColor = Color.White
                        End If
                    Case ColumnIndexType.同下
                        If e.Cell.ReadOnly Then
                            e.Cell.Style.ForeColor = Color.Gainsboro
                            e.Cell.Style.BackColor = Color.Gainsboro
                        Else
                            e.Cell.Style.ForeColor = Color.Black
                            e.Cell.Style.BackColor = Color.White
                        End If
                    Case ColumnIndexType.階高
                    Case ColumnIndexType.分類
                    Case Else
                End Select
            Case DataGridViewElementStates.Selected
        End Select
    End Sub

    Private Sub DgvHeight_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DgvHeight.CurrentCellChanged
        Dim dgv As DataGridView = CType(sender, DataGridView)
        If Not IsNothing(dgv.CurrentCell) AndAlso dgv.CurrentCell.ReadOnly Then
            Dim myDelg As New MyDelegate(AddressOf SetCurrentCell)
            Me.BeginInvoke(myDelg, New Object() {dgv})
        End If
    End Sub

    Private Sub DgvHeight_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DgvHeight.CurrentCellDirtyStateChanged
        Dim dgv As DataGridView = CType(sender, DataGridView)
        Select Case dgv.CurrentCellAddress.X
            Case ColumnIndexType.名称
            Case ColumnIndexType.同下
            Case ColumnIndexType.階高
            Case ColumnIndexType.基準高
        End Select
    End Sub

    Private Sub DgvHeight_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DgvHeight.DataError
        Dim dgv As DataGridView = CType(sender, DataGridView)
    End Sub

#End Region

#Region  "その他メソッド"

    Private Sub SetCurrentCell(ByVal dgv As DataGridView)
        ' Moves the current cell to the nearest editable cell from where it stands: forward
        ' through the rest of the row and the following rows normally, backward with Shift held.
        ' Example: in DgvCrude at the read-only 名称 of row 0, the forward scan skips column 0 and
        ' stops at 同下 in column 1. With no editable cell left in that direction, the selection is
        ' cleared and focus moves to the next or previous control, so Tab passes through the grid.
        If (Control.ModifierKeys And Keys.Shift) <> Keys.Shift Then
            For RowIndex As Integer = dgv.CurrentCellAddress.Y To dgv.RowCount - 1
                ' The starting row begins at the current column; each later row begins at its
                ' first column, or its last one when scanning backward.
                Dim iStart As Integer = IIf(RowIndex = dgv.CurrentCellAddress.Y, dgv.CurrentCellAddress.X, 0)
                For ColumnIndex As Integer = iStart To dgv.ColumnCount - 1
                    If Not dgv(ColumnIndex, RowIndex).ReadOnly Then
                        dgv.Select()
                        dgv.CurrentCell = dgv(ColumnIndex, RowIndex)
                        Return
                    End If
                Next ColumnIndex
            Next RowIndex
            dgv.ClearSelection()
            Me.SelectNextControl(dgv, True, True, True, True)
        Else
            For RowIndex As Integer = dgv.CurrentCellAddress.Y To 0 Step -1
                Dim iStart As Integer = IIf(RowIndex = dgv.CurrentCellAddress.Y, dgv.CurrentCellAddress.X, dgv.ColumnCount - 1)
                For ColumnIndex As Integer = iStart To 0 Step -1
                    If Not dgv(ColumnIndex, RowIndex).ReadOnly Then
                        dgv.Select()
                        dgv.CurrentCell = dgv(ColumnIndex, RowIndex)
                        Return
                    End If
                Next ColumnIndex
            Next RowIndex
            dgv.ClearSelection()
            Me.SelectNextControl(dgv, False, True, True, True)
        End If
    End Sub

#End Region

#Region  "DataGridView 初期化ルーチン"

    Private Sub InitDataGridFloor()
        Dim dgv As DataGridView = Me.DgvFloor
        CommonGui.InitGridView(dgv)
        CommonGui.JustGridView(dgv, DISPLAY_FLOOR)
        dgv.Rows.Clear()
        ' Only 分類 is read-only in DgvFloor; it holds the row key that SetGridView and InsertFloor
        ' search, and it is coloured green. 名称 stays editable so a floor can be renamed.
        dgv.Columns(ColumnIndexType.名称).ReadOnly = False
        dgv.Columns(ColumnIndexType.同下).ReadOnly = False
        dgv.Columns(ColumnIndexType.パス).ReadOnly = False
        dgv.Columns(ColumnIndexType.参照).ReadOnly = False
        dgv.Columns(ColumnIndexType.分類).ReadOnly = True
        dgv.Columns(ColumnIndexType.削除).ReadOnly = False
        dgv.Columns(ColumnIndexType.名称).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgv.Columns(ColumnIndexType.同下).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgv.Columns(ColumnIndexType.パス).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        dgv.Columns(ColumnIndexType.参照).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        dgv.Columns(ColumnIndexType.分類).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgv.Columns(ColumnIndexType.削除).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        dgv.Columns(ColumnIndexType.分類).DefaultCellStyle.ForeColor = Color.Black
        dgv.Columns(ColumnIndexType.分類).DefaultCellStyle.BackColor = Color.LightGreen
    End Sub

    Private Sub InitDataGridCrude()
        Dim dgv As DataGridView = Me.DgvCrude
        CommonGui.InitGridView(dgv)
        CommonGui.JustGridView(dgv, DISPLAY_CRUDE)
        dgv.Rows.Clear()
        ' In DgvCrude the name belongs to the fixed row and is read-only, marked green like 分類.
        dgv.Columns(ColumnIndexType.名称).ReadOnly = True
        dgv.Columns(ColumnIndexType.同下).ReadOnly = False
        dgv.Columns(ColumnIndexType.パス).ReadOnly = False
        dgv.Columns(ColumnIndexType.参照).ReadOnly = False
        dgv.Columns(ColumnIndexType.分類).ReadOnly = True
        dgv.Columns(ColumnIndexType.名称).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgv.Columns(ColumnIndexType.同下).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgv.Columns(ColumnIndexType.パス).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        dgv.Columns(ColumnIndexType.参照).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        dgv.Columns(ColumnIndexType.分類).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgv.Columns(ColumnIndexType.名称).DefaultCellStyle.ForeColor = Color.Black
        dgv.Columns(ColumnIndexType.名称).DefaultCellStyle.BackColor = Color.LightGreen
        dgv.Columns(ColumnIndexType.分類).DefaultCellStyle.ForeColor = Color.Black
        dgv.Columns(ColumnIndexType.分類).DefaultCellStyle.BackColor = Color.LightGreen
    End Sub

    Private Sub InitDataGridHeight()
        Dim dgv As DataGridView = Me.DgvHeight
        CommonGui.InitGridView(dgv)
        CommonGui.JustGridView(dgv, DISPLAY_FLOOR)
        dgv.Rows.Clear()
        ' At column level only 同下, 階高 and 基準高 are editable here; ModifyHeight then locks every 同下
        ' cell, leaving the heights as the cells the user edits.
        dgv.Columns(ColumnIndexType.名称).ReadOnly = True
        dgv.Columns(ColumnIndexType.同下).ReadOnly = False
        dgv.Columns(ColumnIndexType.階高).ReadOnly = False
        dgv.Columns(ColumnIndexType.基準高).ReadOnly = False
        dgv.Columns(ColumnIndexType.分類).ReadOnly = True
        dgv.Columns(ColumnIndexType.名称).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgv.Columns(ColumnIndexType.同下).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgv.Columns(ColumnIndexType.階高).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgv.Columns(ColumnIndexType.基準高).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgv.Columns(ColumnIndexType.分類).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgv.Columns(ColumnIndexType.名称).DefaultCellStyle.ForeColor = Color.Black
        dgv.Columns(ColumnIndexType.名称).DefaultCellStyle.BackColor = Color.LightGreen
        dgv.Columns(ColumnIndexType.分類).DefaultCellStyle.ForeColor = Color.Black
        dgv.Columns(ColumnIndexType.分類).DefaultCellStyle.BackColor = Color.LightGreen
    End Sub

#End Region

#Region  "データのセット/取得"

    Private Sub LoadProject()

        ' Copies the project into the controls. Rows are filled straight from FloorList and
        ' CrudeList; the Load handler then runs SetGridView, which adds or removes rows to match
        ' the floor counts while keeping rows whose 分類 already exists.
        ComboBox1.Text = MyProjectData.ClassfyName
        TextData11.Text = MyProjectData.ProjectName
        TextData12.Text = MyProjectData.MotoukeName

        ' A version whose program path is not configured is hidden and replaced by a neighbour,
        ' checked in the order 12, 11, 10: a project on 12 with no path for 12 becomes 11. A value
        ' outside 10 to 12 selects 11. The replacement is written into the project itself.
        If String.IsNullOrEmpty(MyProjectSetting.PfeExePath12) Then
            RadioVer12.Visible = False
            If MyProjectData.PfeVersion = 12 Then
                MyProjectData.PfeVersion = 11
            End If
        End If
        If String.IsNullOrEmpty(MyProjectSetting.PfeExePath11) Then
            RadioVer11.Visible = False
            If MyProjectData.PfeVersion = 11 Then
                MyProjectData.PfeVersion = 12
            End If
        End If
        If String.IsNullOrEmpty(MyProjectSetting.PfeExePath10) Then
            RadioVer10.Visible = False
            If MyProjectData.PfeVersion = 10 Then
                MyProjectData.PfeVersion = 11
            End If
        End If

        Select Case MyProjectData.PfeVersion
            Case 10
                RadioVer10.Checked = True
            Case 11
                RadioVer11.Checked = True
            Case 12
                RadioVer12.Checked = True
            Case Else
                RadioVer11.Checked = True
        End Select

        LabelData21.Text = MyProjectData.ProjectName
        TextData22.Text = String.Format("{0:0}", MyProjectData.FloorPh)
        TextData23.Text = String.Format("{0:0}", MyProjectData.FloorUp)
        TextData24.Text = String.Format("{0:0}", MyProjectData.FloorDown)
        TextData25.Text = String.Format("{0:0}", MyProjectData.GL1FL)
        TextData26.Text = String.Format("{0:0}", MyProjectData.FloorB)
        CheckBox1.Checked = Object.Equals(MyProjectData.FloorD, 1)

        LabelData41.Text = MyProjectData.ProjectName
        With DgvHeight
            .Rows.Clear()
            ' Row idx of DgvHeight and of DgvFloor both come from FloorList(idx), which is what
            ' lets SaveProject match them by index later.
            For idx As Integer = 0 To MyProjectData.FloorList.Count - 1
                .Rows.Add()
                .Item(ColumnIndexType.分類, idx).Value = MyProjectData.FloorList(idx).DataOrder
                .Item(ColumnIndexType.名称, idx).Value = MyProjectData.FloorList(idx).DataName
                .Item(ColumnIndexType.同下, idx).Value = MyProjectData.FloorList(idx).PathCheck
                .Item(ColumnIndexType.階高, idx).Value = MyProjectData.FloorList(idx).HeightValue
                .Item(ColumnIndexType.基準高, idx).Value = MyProjectData.FloorList(idx).LevelValue
            Next
            CommonGui.JustGridView(DgvHeight, DISPLAY_FLOOR)
        End With

        LabelData31.Text = MyProjectData.ProjectName

        With DgvFloor
            .Rows.Clear()
            For index As Integer = 0 To MyProjectData.FloorList.Count - 1
                .Rows.Add()
                .Item(ColumnIndexType.分類, index).Value = MyProjectData.FloorList(index).DataOrder
                .Item(ColumnIndexType.名称, index).Value = MyProjectData.FloorList(index).DataName
                .Item(ColumnIndexType.同下, index).Value = MyProjectData.FloorList(index).PathCheck
                .Item(ColumnIndexType.パス, index).Value = MyProjectData.FloorList(index).PathValue
                .Item(ColumnIndexType.参照, index).Value = "参照"
                .Item(ColumnIndexType.削除, index).Value = "削除"
            Next
            CommonGui.JustGridView(DgvFloor, DISPLAY_FLOOR)
        End With

        With DgvCrude
            .Rows.Clear()
            ' Crude rows get no 分類 value, so SetGridView's ModifyFloor call with an empty order
            ' finds the first of them instead of adding a row, because VB compares an unset Object
            ' value as equal to an empty string.
            For index As Integer = 0 To MyProjectData.CrudeList.Count - 1
                .Rows.Add()
                .Item(ColumnIndexType.名称, index).Value = MyProjectData.CrudeList(index).DataName
                .Item(ColumnIndexType.同下, index).Value = False
                .Item(ColumnIndexType.パス, index).Value = MyProjectData.CrudeList(index).PathValue
                .Item(ColumnIndexType.参照, index).Value = "参照"
                .Item(ColumnIndexType.削除, index).Value = "削除"
            Next
            CommonGui.JustGridView(DgvCrude, DISPLAY_CRUDE)
        End With

        ' Stacks the crude panel 3 pixels below the floor panel with the same width.
        PanelCrude.Top = PanelFloor.Top + PanelFloor.Height + 3
        PanelCrude.Width = PanelFloor.Width
    End Sub

    Private Sub SaveProject()

        ' Rebuilds the project from the controls. FloorList is cleared and refilled from DgvFloor,
        ' then its heights are filled from DgvHeight by the same row index, so the two grids must
        ' hold the same floors in the same order.
        MyProjectData.FloorList.Clear()
        MyProjectData.CrudeList.Clear()
        MyProjectData.SetUpdateInfo()

        MyProjectData.ClassfyName = ComboBox1.Text
        MyProjectData.ProjectName = TextData11.Text
        MyProjectData.MotoukeName = TextData12.Text

        ' Select Case True takes the first checked button; with none checked PfeVersion keeps its
        ' loaded value.
        Select Case True
            Case RadioVer10.Checked
                MyProjectData.PfeVersion = 10
            Case RadioVer11.Checked
                MyProjectData.PfeVersion = 11
            Case RadioVer12.Checked
                MyProjectData.PfeVersion = 12
        End Select

        ' Int32.Parse relies on the count fields holding only digits, which their TextChanged and
        ' KeyPress handlers keep.
        MyProjectData.FloorPh = Int32.Parse(TextData22.Text)
        MyProjectData.FloorUp = Int32.Parse(TextData23.Text)
        MyProjectData.FloorDown = Int32.Parse(TextData24.Text)
        MyProjectData.GL1FL = Int32.Parse(TextData25.Text)
        MyProjectData.FloorB = Int32.Parse(TextData26.Text)
        If CheckBox1.Checked Then
            MyProjectData.FloorD = 1
        Else
            MyProjectData.FloorD = 0
        End If

        For index As Integer = 0 To DgvFloor.Rows.Count - 1
            MyProjectData.FloorList.Add(New Floor())
            MyProjectData.FloorList(index).DataOrder = CStr(DgvFloor(ColumnIndexType.分類, index).Value)
            MyProjectData.FloorList(index).DataName = CStr(DgvFloor(ColumnIndexType.名称, index).Value)
            MyProjectData.FloorList(index).PathCheck = CBool(DgvFloor(ColumnIndexType.同下, index).Value)
            MyProjectData.FloorList(index).PathValue = CStr(DgvFloor(ColumnIndexType.パス, index).Value)
        Next

        For index As Integer = 0 To DgvCrude.Rows.Count - 1
            MyProjectData.CrudeList.Add(New Crude())
            MyProjectData.CrudeList(index).DataName = CStr(DgvCrude(ColumnIndexType.名称, index).Value)
            MyProjectData.CrudeList(index).PathValue = CStr(DgvCrude(ColumnIndexType.パス, index).Value)
        Next

        For index As Integer = 0 To DgvHeight.Rows.Count - 1
            ' A leading 0 makes empty height text parse as 0 and leaves a number unchanged: 3000
            ' gives 03000, read as 3000.
            MyProjectData.FloorList(index).HeightValue = Int32.Parse("0" + DgvHeight(ColumnIndexType.階高, index).Value)
            If IsNothing(DgvHeight(ColumnIndexType.基準高, index).Value) Then
                MyProjectData.FloorList(index).LevelValue = 0
            Else
                MyProjectData.FloorList(index).LevelValue = Int32.Parse(DgvHeight(ColumnIndexType.基準高, index).Value)
            End If
        Next

    End Sub

#End Region

#Region  "DataGridView 設定"

    ''' <summary>
    ''' Adapts a grid's rows to the step 2 counts without losing rows that already exist. For each
    ''' group it ensures rows 1 to N, then removes N+1, N+2 and onward until one is missing. Custom
    ''' format strings build the keys: 2 gives P2 and PH2F, F02 and 2F, B02 and B2F, G2. Example:
    ''' reducing upper floors from 3 to 2 keeps F01 and F02 with their paths and removes F03.
    ''' </summary>
    Private Sub SetGridView(ByVal dgv As DataGridView)
        Select Case dgv.Name
            Case "DgvFloor"
                Dim iTopRow As Integer = Integer.Parse(TextData22.Text)
                For Row As Integer = 1 To iTopRow
                    ' Row 1 of the penthouse and upper groups is the lowest of its group, so it
                    ' cannot use 同下.
                    ModifyFloor(dgv, Row.ToString("P#"), Row.ToString("PH#F"), (Row = 1))
                Next
                iTopRow += 1
                While RemoveFloor(dgv, iTopRow.ToString("P#")) >= 0
                    iTopRow += 1
                End While

                Dim iUpRow As Integer = Integer.Parse(TextData23.Text)
                For Row As Integer = 1 To iUpRow
                    ModifyFloor(dgv, Row.ToString("F0#"), Row.ToString("#F"), (Row = 1))
                Next
                iUpRow += 1
                While RemoveFloor(dgv, iUpRow.ToString("F0#")) >= 0
                    iUpRow += 1
                End While

                Dim iBotRow As Integer = Integer.Parse(TextData24.Text)
                For Row As Integer = 1 To iBotRow
                    ' Below ground the lowest row is the deepest basement, number iBotRow, so it
                    ' is the one locked.
                    ModifyFloor(dgv, Row.ToString("B0#"), Row.ToString("B#F"), (Row = iBotRow))
                Next
                iBotRow += 1
                While RemoveFloor(dgv, iBotRow.ToString("B0#")) >= 0
                    iBotRow += 1
                End While

                ' The D row and every foundation row are passed as bottom rows, so none of them
                ' can use 同下.
                If CheckBox1.Checked Then
                    ModifyFloor(dgv, "D", "土間", True)
                Else
                    RemoveFloor(dgv, "D")
                End If

                Dim iFootRow As Integer = Integer.Parse(TextData26.Text)
                If iFootRow > 0 Then
                    ModifyFloor(dgv, "G1", "基礎", True)
                    For Row As Integer = 2 To iFootRow
                        ModifyFloor(dgv, Row.ToString("G#"), Row.ToString("基礎#"), True)
                    Next
                    iFootRow += 1
                    While RemoveFloor(dgv, iFootRow.ToString("G#")) >= 0
                        iFootRow += 1
                    End While
                Else
                    RemoveFloor(dgv, "G1")
                End If
                dgv.ClearSelection()
                CommonGui.JustGridView(dgv, DISPLAY_FLOOR)

            Case "DgvCrude"
                ' The crude grid keeps a single row under an empty key.
                ModifyFloor(dgv, "", "雑工事", True)
                dgv.ClearSelection()
                CommonGui.JustGridView(dgv, DISPLAY_CRUDE)
                PanelCrude.Top = PanelFloor.Top + PanelFloor.Height + 3
                PanelCrude.Width = PanelFloor.Width

            Case "DgvHeight"
                Dim iTopRow As Integer = Integer.Parse(TextData22.Text)
                For Row As Integer = 1 To iTopRow
                    ModifyHeight(dgv, Row.ToString("P#"), Row.ToString("PH#F"), (Row = 1))
                Next
                iTopRow += 1
                While RemoveHeight(dgv, iTopRow.ToString("P#")) >= 0
                    iTopRow += 1
                End While

                Dim iUpRow As Integer = Integer.Parse(TextData23.Text)
                For Row As Integer = 1 To iUpRow
                    ModifyHeight(dgv, Row.ToString("F0#"), Row.ToString("#F"), (Row = 1))
                Next
                iUpRow += 1
                While RemoveHeight(dgv, iUpRow.ToString("F0#")) >= 0
                    iUpRow += 1
                End While

                Dim iBotRow As Integer = Integer.Parse(TextData24.Text)
                For Row As Integer = 1 To iBotRow
                    ModifyHeight(dgv, Row.ToString("B0#"), Row.ToString("B#F"), (Row = iBotRow))
                Next
                iBotRow += 1
                While RemoveHeight(dgv, iBotRow.ToString("B0#")) >= 0
                    iBotRow += 1
                End While

                If CheckBox1.Checked Then
                    ModifyHeight(dgv, "D", "土間", True)
                Else
                    RemoveHeight(dgv, "D")
                End If

                Dim iFootRow As Integer = Integer.Parse(TextData26.Text)
                If iFootRow > 0 Then
                    ModifyHeight(dgv, "G1", "基礎", True)
                    For Row As Integer = 2 To iFootRow
                        ModifyHeight(dgv, Row.ToString("G#"), Row.ToString("基礎#"), True)
                    Next
                    iFootRow += 1
                    While RemoveHeight(dgv, iFootRow.ToString("G#")) >= 0
                        iFootRow += 1
                    End While
                Else
                    RemoveHeight(dgv, "G1")
                End If
                dgv.ClearSelection()
                CommonGui.JustGridView(dgv, DISPLAY_FLOOR)
        End Select
    End Sub

    ''' <summary>
    ''' Ensures a row for order exists and sets whether its 同下 can be used; a bottom row has no row
    ''' beneath to follow, so its box is locked and cleared.
    ''' </summary>
    Private Sub ModifyFloor(ByVal dgv As DataGridView, ByVal order As String, ByVal name As String, ByVal isBottom As Boolean)
        Dim iRow As Integer = InsertFloor(dgv, order, name)
        If isBottom Then
            dgv(ColumnIndexType.同下, iRow).ReadOnly = True
            ' Written only when it changes: Mono raises CellValueChanged for an unchanged value
            ' too, and a row such as 1F is set while rows above it are still to be added, so the
            ' write would reach another row of DgvHeight.
            If CBool(dgv(ColumnIndexType.同下, iRow).Value) Then dgv(ColumnIndexType.同下, iRow).Value = False
        Else
            dgv(ColumnIndexType.同下, iRow).ReadOnly = False
        End If
    End Sub

    ''' <summary>
    ''' Height rows lock 同下 in both branches, since its value comes from DgvFloor; Tag marks bottom
    ''' rows so DgvHeight_CellPainting hides their box.
    ''' </summary>
    Private Sub ModifyHeight(ByVal dgv As DataGridView, ByVal order As String, ByVal name As String, ByVal isBottom As Boolean)
        Dim iRow As Integer = InsertFloor(dgv, order, name)
        If isBottom Then
            dgv(ColumnIndexType.同下, iRow).Tag = True
            dgv(ColumnIndexType.同下, iRow).ReadOnly = True
            dgv(ColumnIndexType.同下, iRow).Value = False
        Else
            dgv(ColumnIndexType.同下, iRow).Tag = False
            dgv(ColumnIndexType.同下, iRow).ReadOnly = True
        End If
    End Sub

    ''' <summary>
    ''' Returns the row holding order, adding it at its place when missing, with rows running P, F,
    ''' B, D, G from top to bottom. A new row goes before the first row matching the pattern for its
    ''' letter, taken from order with digits removed: P rows go to the top, each new F row goes
    ''' above the F rows already there, giving 3F, 2F, 1F, and a new B row goes below the other B
    ''' rows but above D and G. An unlisted letter returns -1 and adds nothing.
    ''' </summary>
    Private Function InsertFloor(ByVal dgv As DataGridView, ByVal order As String, ByVal name As String) As Integer
        Dim lstValue As Object() = Nothing
        Select Case dgv.Name
            Case "DgvFloor"
                ' Starting cell values per grid in column order 名称, 同下, パス or 階高, 参照 or 基準高, 分類,
                ' 削除.
                lstValue = New Object(5) {name, False, String.Empty, "参照", order, "削除"}
            Case "DgvCrude"
                lstValue = New Object(4) {name, False, String.Empty, "参照", order}
            Case "DgvHeight"
                lstValue = New Object(4) {name, False, 0, 0, order}
        End Select
        For Row As Integer = 0 To dgv.Rows.Count - 1
            ' An existing row is returned as it is, so its name, path and heights survive the
            ' rebuild.
            If dgv(ColumnIndexType.分類, Row).Value = order Then
                Return Row
            End If
        Next
        Dim pattern As String = String.Empty
        Select Case Regex.Replace(order, "[0-9]", "")
            Case "P"
                dgv.Rows.Insert(0, lstValue)
                Return 0
            Case "F"
                pattern = "^(G|G\d|D|B\d*|F\d*)$"
            Case "B"
                pattern = "^(G|G\d*|D)$"
            Case "D"
                pattern = "^(G|G\d*)$"
            Case "G"
                pattern = "^(G|G\d)$"
            Case Else
                Return -1
        End Select
        For index As Integer = 0 To dgv.Rows.Count - 1
            If Regex.IsMatch(CType(dgv(ColumnIndexType.分類, index).Value, String), pattern) Then
                dgv.Rows.Insert(index, lstValue)
                Return index
            End If
        Next
        dgv.Rows.Add(lstValue)
        Return dgv.Rows.Count - 1
    End Function

    ''' <summary>
    ''' Removes the first row whose 分類 equals order and returns its former index, or -1 if there is
    ''' none; SetGridView loops on the result to remove a run of numbered rows.
    ''' </summary>
    Private Function RemoveFloor(ByVal dgv As DataGridView, ByVal order As String) As Integer
        For Row As Integer = 0 To dgv.Rows.Count - 1
            If dgv(ColumnIndexType.分類, Row).Value = order Then
                dgv.Rows.RemoveAt(Row)
                Return Row
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Same removal as RemoveFloor, used for DgvHeight.
    ''' </summary>
    Private Function RemoveHeight(ByVal dgv As DataGridView, ByVal order As String) As Integer
        For Row As Integer = 0 To dgv.Rows.Count - 1
            If dgv(ColumnIndexType.分類, Row).Value = order Then
                dgv.Rows.RemoveAt(Row)
                Return Row
            End If
        Next
        Return -1
    End Function

#End Region

#Region  "チェックルーチン"

    ''' <summary>
    ''' Checks the project name and shows one message in LabelMessage: empty, characters not allowed
    ''' in a file name, or a name another project already uses. It also enables or disables Next and
    ''' OK, so step 1 cannot be left and nothing saved while it returns True.
    ''' </summary>
    Private Function IsErrorStep1()
        Dim blnErr As Boolean = False
        If String.IsNullOrEmpty(TextData11.Text) Then
            LabelMessage.Text = "プロジェクト名が指定されていません。"
            blnErr = True
        End If
        ' The name is the name of the project's data folder.
        If TextData11.Text.IndexOfAny(IO.Path.GetInvalidFileNameChars()) >= 0 Then
            LabelMessage.Text = "プロジェクト名に使用できない文字が含まれています。"
            blnErr = True
        End If
        For Each prj As Project In MyProjectCollection
            ' Keeping the name this project was opened with is not a duplicate, because the loaded
            ' collection includes this project. Folder names ignore case, and so does the check.
            If Not TextData11.Text.Equals(MyProjectName, StringComparison.OrdinalIgnoreCase) Then
                ' Example: a project opened as Alpha may be saved as ALPHA, but naming it beta
                ' fails when another saved project is called Beta.
                If TextData11.Text.Equals(prj.ProjectName, StringComparison.OrdinalIgnoreCase) Then
                    ' An empty-name or invalid-character message is kept in preference to the
                    ' duplicate one.
                    If Not blnErr Then
                        LabelMessage.Text = "指定されたプロジェクト名は、既に登録されています。"
                    End If
                    blnErr = True
                    Exit For
                End If
            End If
        Next
        If Not blnErr Then
            LabelMessage.Text = Nothing
        End If
        BtnNext.Enabled = Not blnErr
        BtnOK.Enabled = Not blnErr
        Return blnErr
    End Function

    ''' <summary>
    ''' Returns False, so leaving step 2 is never blocked.
    ''' </summary>
    Private Function IsErrorStep2()
        Dim blnErr As Boolean = False
        Return blnErr
    End Function

    ''' <summary>
    ''' Returns False, so leaving step 3 is never blocked.
    ''' </summary>
    Private Function IsErrorStep3()
        Dim blnErr As Boolean = False
        Return blnErr
    End Function

    ''' <summary>
    ''' Returns False, so leaving step 4 and pressing OK are never blocked.
    ''' </summary>
    Private Function IsErrorStep4()
        Dim blnErr As Boolean = False
        Return blnErr
    End Function

#End Region

#Region  "その他..."

    ''' <summary>
    ''' Opens a file dialog for one data file and returns the chosen path, or an empty string on
    ''' Cancel. With no path yet the dialog opens in the project's folder under the settings' data
    ''' directory: the trailing backslash gives an empty file name and that folder as initial
    ''' directory. A chosen path is also stored in the registry.
    ''' </summary>
    Private Function SelectPxaFile(ByVal defaultPath As String) As String
        Dim dlg As New OpenFileDialog
        If String.IsNullOrEmpty(defaultPath) Then
            defaultPath = String.Format("{0}\{1}\", MyProjectSetting.PfeDataDir, MyProjectData.ProjectName)
        End If
        If String.IsNullOrEmpty(defaultPath) Then
            dlg.FileName = String.Empty
            dlg.InitialDirectory = String.Empty
        Else
            dlg.FileName = IO.Path.GetFileName(defaultPath)
            dlg.InitialDirectory = IO.Path.GetDirectoryName(defaultPath)
        End If
        dlg.Filter = "データファイル(*.PXA)|*.pxa|すべてのファイル(*.*)|*.*"
        dlg.FilterIndex = 1
        dlg.Title = "データファイルを選択してください"
        ' RestoreDirectory puts the process's current directory back after the dialog closes.
        dlg.RestoreDirectory = True
        dlg.CheckFileExists = True
        dlg.CheckPathExists = True
        Dim result As DialogResult = dlg.ShowDialog()
        dlg.Dispose()
        If result = DialogResult.OK Then
            Registry.SetValue(RegistryKeyPxaFile, "Path", dlg.FileName)
            Return dlg.FileName
        Else
            Return String.Empty
        End If
    End Function

#End Region

End Class
