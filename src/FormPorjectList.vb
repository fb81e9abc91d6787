' Lists the saved projects in a grid and lets the user create, open, edit, copy, delete, import
' and export them through modal dialogs. On load the grid is set up, the projects are read through
' ProjectIO, and the classification names are gathered into the filter combo. Every change goes
' through the same steps: the dialog edits a project or the collection, SaveProject writes the
' whole collection, and DispProject rebuilds the grid and picks the row to select. Each grid row
' stores its collection position in the IndexNo column, and the handlers use that value to find
' the project. The two checkboxes and the combo only hide rows; the collection is never filtered.
Imports System.Windows.Forms
Imports System.IO
Imports System.Text.RegularExpressions

Public Class FormPorjectList

    ''' <summary>
    ''' Used directly as grid column indexes, so the order of these members must match the column
    ''' order of DgvProjectList.
    ''' </summary>
    Private Enum ColumnIndexType
        IndexNo
        ProjectName
        MotoukeName
        UpdateDate
    End Enum

    Private Const DISPLAY_PROJECT As Integer = 15
    ''' <summary>
    ''' Holds every project in memory. Row i of the grid always shows item i, because DispProject
    ''' adds one row per project in collection order.
    ''' </summary>
    Private MyProjectCollection As ProjectCollection
    ''' <summary>
    ''' Holds the distinct, non-empty classification names. Their order matches ComboBox1 items from
    ''' index 1 on, because both lists are always added to together.
    ''' </summary>
    Private MyClassfyCollection As ClassfyCollection

#Region "フォーム操作"

    ''' <summary>
    ''' InitProject must run before LoadProject, because LoadProject ends in DispProject, which
    ''' fills the columns that InitProject has set up.
    ''' </summary>
    Private Sub PrjList_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        '画面表示位置の設定
        SetWindowLocation(Me)
        InitProject()
        LoadProject()
    End Sub

    ''' <summary>
    ''' Saves again on close, so any in-memory change made by a dialog is written out even if no
    ''' button saved it.
    ''' </summary>
    Private Sub PrjList_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        SaveProject()
    End Sub

#End Region

#Region "ボタン操作"

    ''' <summary>
    ''' Starts a new project with one floor above ground, one basement, two floor entries and one
    ''' crude entry before the wizard edits it.
    ''' </summary>
    Private Sub BtnNew_Click(sender As Object, e As EventArgs) Handles BtnNew.Click
        '新規プロジェクト
        Dim project As New Project
        project.FloorUp = 1
        project.FloorB = 1
        project.AddFloor("F01", "1F")
        project.AddFloor("G1", "基礎")
        project.AddCrude("雑工事")

        Dim form As FormWizard
        form = New FormWizard(project)
        ' Disposed at once: under Mono a dialog left to the finalizer lays out its owner from the
        ' finalizer thread and ends the program.
        Dim result As DialogResult = form.ShowDialog()
        form.Dispose()
        ' Only Cancel throws the new project away; any other result adds it.
        Select Case result
            Case Windows.Forms.DialogResult.Cancel
                Exit Sub
        End Select

        ' The project is appended at the end, so DispProject(Count - 1) selects it unless a filter
        ' hides it.
        MyProjectCollection.Add(project)
        ' A new classification name goes into both the collection and the combo, which keeps their
        ' indexes aligned.
        If Not String.IsNullOrEmpty(project.ClassfyName) AndAlso MyClassfyCollection.IndexOf(project.ClassfyName) < 0 Then
            MyClassfyCollection.Add(project.ClassfyName)
            ComboBox1.Items.Add(project.ClassfyName)
        End If

        SaveProject()
        DispProject(MyProjectCollection.Count - 1)

    End Sub

    ''' <summary>
    ''' The button is enabled only when DispProject finds a visible row, so CurrentRow is expected
    ''' to be set here.
    ''' </summary>
    Private Sub BtnOpen_Click(sender As Object, e As EventArgs) Handles BtnOpen.Click
        '指定プロジェクト
        Dim rowNo As Integer = CInt(DgvProjectList(ColumnIndexType.IndexNo, DgvProjectList.CurrentRow.Index).Value)


        Dim form As FormDetail
        ' The detail form gets the stored project object itself, not a copy.
        form = New FormDetail(MyProjectCollection(rowNo))

        Dim result As DialogResult = form.ShowDialog()
        form.Dispose()
        Select Case result
            ' OK leaves the grid as it is, while Cancel rebuilds the grid and reselects the same
            ' project.
            Case DialogResult.OK
            Case DialogResult.Cancel
                DispProject(rowNo)
        End Select

    End Sub

    Private Sub BtnMod_Click(sender As Object, e As EventArgs) Handles BtnMod.Click
        '指定プロジェクト
        Dim rowIndex As Integer = CInt(DgvProjectList(ColumnIndexType.IndexNo, DgvProjectList.CurrentRow.Index).Value)


        ' The wizard works on a deep copy, so cancelling leaves the stored project unchanged.
        Dim project As Project = MyProjectCollection(rowIndex).DeepCopy

        '雑工事が混ざる場合があるため各階線を書き換える
        For floorIndex = 0 To project.FloorList.Count - 1
            ' Removing the digits leaves only the letters, so only codes whose letters are exactly
            ' "F" or "B" are rewritten. For example, "G1" gives "G" and is left alone.
            Dim alphabet As String = Regex.Replace(project.FloorList(floorIndex).DataOrder, "[0-9]", "")
            Select Case alphabet
                Case "F"
                    ' Mid from position 2 takes the digits after the leading letter. In the custom
                    ' format "F0#", the F is literal and "0#" pads to two digits, so "F1" and
                    ' "F001" both become "F01".
                    Dim idx As Integer = Integer.Parse(Mid(project.FloorList(floorIndex).DataOrder, 2))
                    project.FloorList(floorIndex).DataOrder = idx.ToString("F0#")
                Case "B"
                    Dim idx As Integer = Integer.Parse(Mid(project.FloorList(floorIndex).DataOrder, 2))
                    project.FloorList(floorIndex).DataOrder = idx.ToString("B0#")
            End Select
        Next

        Dim form As FormWizard
        form = New FormWizard(project, True)

        Dim result As DialogResult = form.ShowDialog()
        form.Dispose()
        Select Case result
            Case DialogResult.OK
            Case DialogResult.Cancel
                Exit Sub
        End Select

        ' CurrentCell.RowIndex matches the IndexNo value read above, because DispProject numbers
        ' the rows by position. Any result other than Cancel stores the edited copy.
        MyProjectCollection(DgvProjectList.CurrentCell.RowIndex) = project
        If Not String.IsNullOrEmpty(project.ClassfyName) AndAlso MyClassfyCollection.IndexOf(project.ClassfyName) < 0 Then
            MyClassfyCollection.Add(project.ClassfyName)
            ComboBox1.Items.Add(project.ClassfyName)
        End If

        SaveProject()
        DispProject(DgvProjectList.CurrentCell.RowIndex)

    End Sub

    Private Sub BtnDelete_Click(sender As Object, e As EventArgs) Handles BtnDelete.Click
        'プロジェクト削除
        If DgvProjectList.CurrentRow Is Nothing Then
            Exit Sub
        End If
        '指定プロジェクト
        Dim rowIndex As Integer = CInt(DgvProjectList(ColumnIndexType.IndexNo, DgvProjectList.CurrentRow.Index).Value)
        ' The name is read before removal so the confirmation and the final message can still show
        ' it.
        Dim deleteName As String = MyProjectCollection(rowIndex).ProjectName

        ' Yes deletes and No aborts; any other result also goes on to delete.
        Select Case FormDelete.Show(deleteName)
            Case DialogResult.Yes
            Case DialogResult.No
                Exit Sub
        End Select


        'プロジェクトに登録されている階ファイルを削除し
        'かつ参照しているプロジェクトのパスもクリア

        Dim floor As Floor
        ' The files are removed before the project leaves the collection. RemoveProjectFile
        ' rethrows errors, so a failure here leaves the project in the list even if some files are
        ' already gone.
        For Each floor In MyProjectCollection(rowIndex).FloorList
            'ファイルを削除
            RemoveProjectFile(floor.PathCheck, floor.PathValue)
        Next
        Dim crude As Crude
        For Each crude In MyProjectCollection(rowIndex).CrudeList
            'ファイル，フォルダを削除
            RemoveProjectFile(crude.PathCheck, crude.PathValue)
        Next
        'プロジェクトを削除

        MyProjectCollection.RemoveAt(rowIndex)

        SaveProject()
        DispProject(0)

        'メッセージ

        MessageDialog.Show(New String() {deleteName, "指定されたプロジェクトを削除しました。"},
                           "プロジェクトの削除",
                           MessageBoxButtons.OK,
                           MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

    End Sub

    Private Sub BtnCopy_Click(sender As Object, e As EventArgs) Handles BtnCopy.Click
        '指定プロジェクト
        Dim rowIndex As Integer = CInt(DgvProjectList(ColumnIndexType.IndexNo, DgvProjectList.CurrentRow.Index).Value)


        ' FormCopy works on a deep copy, and the copy is appended only on Yes or any result other
        ' than No and Cancel.
        Dim project As Project = MyProjectCollection(rowIndex).DeepCopy

        Dim form As FormCopy
        form = New FormCopy(project)

        Dim result As DialogResult = form.ShowDialog()
        form.Dispose()
        Select Case result
            Case DialogResult.Yes
            Case DialogResult.No, DialogResult.Cancel
                Exit Sub

        End Select

        MyProjectCollection.Add(project)
        SaveProject()
        DispProject(MyProjectCollection.Count - 1)

    End Sub

    Private Sub BtnSetting_Click(sender As Object, e As EventArgs) Handles BtnSetting.Click
        '環境設定フォームの呼び出し
        Dim form As FormSetting
        form = New FormSetting()
        ' The result is not used. Nothing in this form depends on the settings dialog.
        Dim result As DialogResult = form.ShowDialog()
        form.Dispose()
        Select Case result
            Case DialogResult.OK
            Case DialogResult.Cancel
        End Select

    End Sub

    Private Sub BtnImport_Click(sender As Object, e As EventArgs) Handles BtnImport.Click
        'インポート画面の呼び出し
        Dim form As FormImport
        ' The import form gets the live collection, and only an OK result saves it and rebuilds
        ' the grid.
        form = New FormImport(MyProjectCollection)
        Dim result As DialogResult = form.ShowDialog()
        form.Dispose()
        Select Case result
            Case DialogResult.OK
                SaveProject()
                DispProject(0)
            Case DialogResult.Cancel
        End Select

    End Sub

    Private Sub BtnExport_Click(sender As Object, e As EventArgs) Handles BtnExport.Click
        'エクスポート画面の呼び出し
        Dim form As FormExport
        ' The export form gets the live collection. The result is ignored because nothing here
        ' changes.
        form = New FormExport(MyProjectCollection)
        Dim result As DialogResult = form.ShowDialog()
        form.Dispose()
        Select Case result
            Case DialogResult.OK
            Case DialogResult.Cancel
        End Select

    End Sub

    Private Sub BtnClose_Click(sender As Object, e As EventArgs) Handles BtnClose.Click
        Me.Close()
    End Sub

    Private Sub DgvProjectList_CurrentCellChanged(sender As Object, e As EventArgs) Handles DgvProjectList.CurrentCellChanged
        ' Runs whenever the current cell changes, including while DispProject clears the rows or
        ' sets CurrentCell, so the row may be missing.
        Dim gridView As DataGridView = CType(sender, DataGridView)
        If IsNothing(gridView.CurrentRow) Then
            PictureBox1.Image = Nothing
            Exit Sub
        End If

        Dim rowIndex As Integer = CInt(DgvProjectList(ColumnIndexType.IndexNo, DgvProjectList.CurrentRow.Index).Value)

        Dim floor As Floor
        Dim pathValue As String
        ' Shows the .jpg beside the first floor file that has one. For a floor path dir\1F.x, it
        ' checks dir\1F.jpg.
        For Each floor In MyProjectCollection(rowIndex).FloorList
            pathValue = floor.PathValue
            If String.IsNullOrEmpty(pathValue) Then
                Continue For
            End If
            pathValue = Path.GetDirectoryName(pathValue) & "\" & Path.GetFileNameWithoutExtension(pathValue) & ".jpg"
            If Not File.Exists(pathValue) Then
                Continue For
            End If
            ' The backslash used to build the path is replaced with the platform separator before
            ' PictureBox loads the file.
            PictureBox1.ImageLocation = pathValue.Replace("\", Path.DirectorySeparatorChar)
            Exit Sub
        Next
        ' Shows the initial image when no floor has a preview file.
        PictureBox1.Image = PictureBox1.InitialImage

    End Sub

    Private Sub DgvProjectList_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DgvProjectList.CellDoubleClick
        ' RowIndex is -1 for the column header. Only a data row acts like the Open button.
        If Not e.RowIndex >= 0 Then
            Exit Sub 'ヘッダ以外の行がダブルクリックされた場合、何もしない
        End If

        BtnOpen.PerformClick()

    End Sub

#End Region

#Region "プロジェクト操作"

    Private Sub LoadProject()

        ' SetProjectMode is called before the projects are read.
        ProjectIO.SetProjectMode()
        MyProjectCollection = ProjectIO.LoadProject()

        'クラシフィをセット
        MyClassfyCollection = New ClassfyCollection()
        Dim project As Project
        ' Collects the names in first-seen order, skipping empty names and names already in the
        ' list.
        For Each project In MyProjectCollection
            If String.IsNullOrEmpty(project.ClassfyName) Then
                Continue For
            End If
            If MyClassfyCollection.IndexOf(project.ClassfyName) >= 0 Then
                Continue For
            End If
            MyClassfyCollection.Add(project.ClassfyName)
        Next

        ComboBox1.Items.Clear()
        ' The blank item at index 0 means no classification filter, so DispProject filters only
        ' when SelectedIndex is 1 or more.
        ComboBox1.Items.Add("")
        Dim strClassfy As String
        For Each strClassfy In MyClassfyCollection
            ComboBox1.Items.Add(strClassfy)
        Next

        DispProject(0)
    End Sub

    Private Sub SaveProject()
        ' Always writes the whole collection, not just the project that changed.
        ProjectIO.SaveProject(MyProjectCollection)
    End Sub

    ''' <summary>
    ''' Does nothing when the path is empty or pathCheck is True. Otherwise it sends sibling files
    ''' with the same base name to the recycle bin and then removes the folder if it is left empty.
    ''' </summary>
    Private Sub RemoveProjectFile(pathCheck As Boolean, pathValue As String)
        If String.IsNullOrEmpty(pathValue) Then
            Exit Sub
        End If
        If pathCheck Then
            Exit Sub
        End If
        Try
            'プロジェクト中のフォルダ

            'ファイルの存在をチェック
            Dim filename As String
            ' The base name without its extension is used to find the related files. For example,
            ' dir\1F.x leads to dir\1F.PXA, .PXAB, .PXAS and .jpg.
            filename = Path.GetDirectoryName(pathValue) & "\" & Path.GetFileNameWithoutExtension(pathValue)

            If My.Computer.FileSystem.FileExists(filename & ".PXA") Then
                My.Computer.FileSystem.DeleteFile(filename & ".PXA",
                                    Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs,
                                    Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin,
                                    Microsoft.VisualBasic.FileIO.UICancelOption.DoNothing)
            End If
            If My.Computer.FileSystem.FileExists(filename & ".PXAB") Then
                My.Computer.FileSystem.DeleteFile(filename & ".PXAB",
                                    Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs,
                                    Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin,
                                    Microsoft.VisualBasic.FileIO.UICancelOption.DoNothing)
            End If
            If My.Computer.FileSystem.FileExists(filename & ".PXAS") Then
                My.Computer.FileSystem.DeleteFile(filename & ".PXAS",
                                    Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs,
                                    Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin,
                                    Microsoft.VisualBasic.FileIO.UICancelOption.DoNothing)
            End If
            If My.Computer.FileSystem.FileExists(filename & ".jpg") Then
                My.Computer.FileSystem.DeleteFile(filename & ".jpg",
                                    Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs,
                                    Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin,
                                    Microsoft.VisualBasic.FileIO.UICancelOption.DoNothing)
            End If

            ' The folder is deleted only after its files are gone, and only if IsEmptyDirectory
            ' finds nothing left in it.
            filename = Path.GetDirectoryName(pathValue)
            If My.Computer.FileSystem.DirectoryExists(filename) AndAlso
                IsEmptyDirectory(filename) Then
                My.Computer.FileSystem.DeleteDirectory(filename,
                                    Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs,
                                    Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin,
                                    Microsoft.VisualBasic.FileIO.UICancelOption.DoNothing)
            End If

        Catch ex As Exception
            ' Any error is passed on to the caller unchanged.
            Throw
        End Try

    End Sub

    Private Sub InitProject()
        Dim gridView As DataGridView = DgvProjectList
        InitGridView(gridView)
        JustGridView(gridView, DISPLAY_PROJECT)
        gridView.Rows.Clear()

        ' Sets the header alignment of each column, using the same column indexes that the
        ' handlers use.
        gridView.Columns(ColumnIndexType.IndexNo).HeaderCell.Style.Alignment =
            DataGridViewContentAlignment.MiddleCenter
        gridView.Columns(ColumnIndexType.ProjectName).HeaderCell.Style.Alignment =
            DataGridViewContentAlignment.MiddleLeft
        gridView.Columns(ColumnIndexType.MotoukeName).HeaderCell.Style.Alignment =
            DataGridViewContentAlignment.MiddleLeft
        gridView.Columns(ColumnIndexType.UpdateDate).HeaderCell.Style.Alignment =
            DataGridViewContentAlignment.MiddleCenter
    End Sub

    ''' <summary>
    ''' Rebuilds every row, then selects the nearest visible row to rowIndex and enables or disables
    ''' the buttons that need a selection.
    ''' </summary>
    Private Sub DispProject(rowIndex As Integer)
        DgvProjectList.Rows.Clear()

        Dim i As Integer
        For i = 0 To MyProjectCollection.Count - 1
            DgvProjectList.Rows.Add()

            DgvProjectList(ColumnIndexType.IndexNo, i).Value = i
            DgvProjectList(ColumnIndexType.ProjectName, i).Value = MyProjectCollection(i).ProjectName
            DgvProjectList(ColumnIndexType.MotoukeName, i).Value = MyProjectCollection(i).MotoukeName
            ' The date column shows CreateDate followed by the first five characters of
            ' CreateTime.
            DgvProjectList(ColumnIndexType.UpdateDate, i).Value =
                String.Format("{0} {1}", MyProjectCollection(i).CreateDate, MyProjectCollection(i).CreateTime.Substring(0, 5))
            ' CheckBox1 hides closed projects and CheckBox2 hides open ones. The Visible test
            ' stops a row that is already hidden from moving the selection forward a second time.
            If CheckBox1.Checked AndAlso (MyProjectCollection(i).Closed And DgvProjectList.Rows(i).Visible) Then
                DgvProjectList.Rows(i).Visible = False
                ' If the requested row is hidden, the selection moves to the next row, but never
                ' past the last one. For example, with rowIndex 1 and rows 1 and 2 hidden, it
                ' moves to 2 and then to 3.
                If i = rowIndex And i < MyProjectCollection.Count - 1 Then
                    rowIndex += 1
                End If
            End If
            If CheckBox2.Checked AndAlso (Not MyProjectCollection(i).Closed And DgvProjectList.Rows(i).Visible) Then
                DgvProjectList.Rows(i).Visible = False
                If i = rowIndex And i < MyProjectCollection.Count - 1 Then
                    rowIndex += 1
                End If
            End If
            ' Hides any row whose classification differs from the name picked in the combo.
            If ComboBox1.SelectedIndex >= 1 AndAlso (DgvProjectList.Rows(i).Visible And ComboBox1.Items(ComboBox1.SelectedIndex) <> MyProjectCollection(i).ClassfyName) Then
                DgvProjectList.Rows(i).Visible = False
                If i = rowIndex And i < MyProjectCollection.Count - 1 Then
                    rowIndex += 1
                End If
            End If

        Next

        If DgvProjectList.RowCount > 0 Then
            'プロジェクトを最後まで選択場合できないため調整
            If rowIndex > DgvProjectList.RowCount - 1 Then
                rowIndex = DgvProjectList.RowCount - 1
            End If
            Do While rowIndex >= 0
                If Not DgvProjectList.Rows(rowIndex).Visible Then
                    rowIndex -= 1
                Else
                    Exit Do
                End If
            Loop
            If rowIndex >= 0 Then
                ' The selection is placed in the MotoukeName column, which also makes the image
                ' handler run.
                DgvProjectList.CurrentCell = DgvProjectList(ColumnIndexType.MotoukeName, rowIndex)
                BtnOpen.Enabled = True
                BtnMod.Enabled = True
                BtnCopy.Enabled = True
                BtnExport.Enabled = True
            Else
                ' No row is visible, so every action that needs a selected project is disabled.
                BtnOpen.Enabled = False
                BtnMod.Enabled = False
                BtnCopy.Enabled = False
                BtnExport.Enabled = False
            End If
        Else
            BtnOpen.Enabled = False
            BtnMod.Enabled = False
            BtnCopy.Enabled = False
            BtnExport.Enabled = False
        End If
        ' JustGridView runs again now that the rows are filled.
        JustGridView(DgvProjectList, DISPLAY_PROJECT)
    End Sub

    Private Function IsEmptyDirectory(ByVal dir As String) As Boolean
        ' A missing folder counts as empty, and a folder that cannot be read counts as not empty,
        ' so it is never deleted.
        If Not System.IO.Directory.Exists(dir) Then
            'ディレクトリが存在しない場合
            Return True
        End If

        Try
            Dim e As String() = System.IO.Directory.GetFileSystemEntries(dir)
            Return (e.Length = 0)
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region

#Region "チェックボックス"
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        ' Disabling the other checkbox keeps the "closed" and "open" filters from both being on,
        ' which would hide every row.
        If CheckBox1.Checked Then
            CheckBox2.Enabled = False
        Else
            CheckBox2.Enabled = True
        End If
        DispProject(0)
    End Sub

    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2.CheckedChanged
        If CheckBox2.Checked Then
            CheckBox1.Enabled = False
        Else
            CheckBox1.Enabled = True
        End If
        DispProject(0)
    End Sub

    Private Sub ComboBox1_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedValueChanged
        ' Any change to the filter redisplays the list starting from the first visible project.
        DispProject(0)
    End Sub

#End Region


End Class
