' Edits the program's saved settings: print paper size and orientation, title and field fonts, one
' Pfe executable path for each of versions 10, 11 and 12, and a data folder. On load, the combo
' boxes are filled from the default printer and the installed fonts, and then a ProjectSetting
' object from ProjectIO.LoadSetting is copied into the controls. The per-version check boxes and
' radio buttons switch each other on and off through their CheckedChanged handlers, and choosing a
' Pro, LT or EX radio writes a fixed path under Program Files (x86). OK checks that every checked
' version's executable exists, copies the controls back into the same ProjectSetting object and
' hands it to ProjectIO.SaveSetting.
Imports System.Drawing.Printing
Imports System.Drawing.Text
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' MyProjectSetting is set once in LoadSetting and reused in SaveSetting, so any setting fields
''' this form does not show keep their loaded values when it is saved.
''' </summary>
Public Class FormSetting
    ' メンバー変数
    Private MyProjectSetting As ProjectSetting

    ' ---------------------------------------------------------------------------
    ' 設定画面表示
    ' ---------------------------------------------------------------------------
    Private Sub FormSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' 表示位置
        Call CommonGui.SetWindowLocation(Me)

        ' InitSetting must run first, because LoadSetting searches ComboPaperSize's items for the
        ' saved paper name.
        Call InitSetting()
        Call LoadSetting()
    End Sub

    ' ---------------------------------------------------------------------------
    ' 設定するボタン
    ' ---------------------------------------------------------------------------
    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        ' If any checked version points at a missing file, the form stays open and nothing is
        ' saved.
        If IsErrorExeFile() Then
            Return
        End If
        Call SaveSetting()
        ' Cancel closes without calling SaveSetting, so no edits reach ProjectIO.
        Me.Close()
    End Sub

    ' ---------------------------------------------------------------------------
    ' キャンセルボタン
    ' ---------------------------------------------------------------------------
    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        Me.Close()
    End Sub

    ' ---------------------------------------------------------------------------
    ' Pfeアプリケーションパス選択
    ' ---------------------------------------------------------------------------
    Private Sub BtnPfeExePath10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPfeExePath10.Click
        Dim resultPath As String
        ' An empty result means the dialog was cancelled, so the existing path is kept.
        resultPath = SelectPfeExeFile(TextPfeExePath10.Text)
        If Not String.IsNullOrEmpty(resultPath) Then
            TextPfeExePath10.Text = resultPath
        End If
    End Sub
    ''' <summary>
    ''' Same as the version 10 handler, but for the version 11 path box.
    ''' </summary>
    Private Sub BtnPfeExePath11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPfeExePath11.Click
        Dim resultPath As String
        resultPath = SelectPfeExeFile(TextPfeExePath11.Text)
        If Not String.IsNullOrEmpty(resultPath) Then
            TextPfeExePath11.Text = resultPath
        End If
    End Sub
    ''' <summary>
    ''' Same as the version 10 handler, but for the version 12 path box.
    ''' </summary>
    Private Sub BtnPfeExePath12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPfeExePath12.Click
        Dim resultPath As String
        resultPath = SelectPfeExeFile(TextPfeExePath12.Text)
        If Not String.IsNullOrEmpty(resultPath) Then
            TextPfeExePath12.Text = resultPath
        End If
    End Sub
    ' ---------------------------------------------------------------------------
    ' Pfeデータ保存先選択
    ' ---------------------------------------------------------------------------
    Private Sub BtnPfeDataDir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPfeDataDir.Click
        Dim resultPath As String
        ' SelectPfeDataDir starts at the folder already typed and returns empty on cancel, which
        ' leaves the text box unchanged.
        resultPath = SelectPfeDataDir(TextPfeDataDir.Text)
        If Not String.IsNullOrEmpty(resultPath) Then
            TextPfeDataDir.Text = resultPath
        End If
    End Sub
    ''' <summary>
    ''' Turning a version on enables its four radio buttons. The browse button comes back only when
    ''' the "other" radio is selected, because the Pro, LT and EX choices use fixed paths.
    ''' </summary>
    Private Sub CheckVer10_CheckedChanged(sender As Object, e As EventArgs) Handles CheckVer10.CheckedChanged
        If CheckVer10.Checked Then
            RadioPR10.Enabled = True
            RadioLT10.Enabled = True
            RadioEX10.Enabled = True
            RadioOR10.Enabled = True
            If RadioOR10.Checked Then
                BtnPfeExePath10.Enabled = True
            End If
        Else
            ' Turning a version off disables all of its controls, and SaveSetting then stores an
            ' empty path for that version whatever the text box holds.
            RadioPR10.Enabled = False
            RadioLT10.Enabled = False
            RadioEX10.Enabled = False
            RadioOR10.Enabled = False
            BtnPfeExePath10.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Same logic as CheckVer10_CheckedChanged, applied to the version 11 controls.
    ''' </summary>
    Private Sub CheckVer11_CheckedChanged(sender As Object, e As EventArgs) Handles CheckVer11.CheckedChanged
        If CheckVer11.Checked Then
            RadioPR11.Enabled = True
            RadioLT11.Enabled = True
            RadioEX11.Enabled = True
            RadioOR11.Enabled = True
            If RadioOR11.Checked Then
                BtnPfeExePath11.Enabled = True
            End If
        Else
            RadioPR11.Enabled = False
            RadioLT11.Enabled = False
            RadioEX11.Enabled = False
            RadioOR11.Enabled = False
            BtnPfeExePath11.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Same logic as CheckVer10_CheckedChanged, applied to the version 12 controls.
    ''' </summary>
    Private Sub CheckVer12_CheckedChanged(sender As Object, e As EventArgs) Handles CheckVer12.CheckedChanged
        If CheckVer12.Checked Then
            RadioPR12.Enabled = True
            RadioLT12.Enabled = True
            RadioEX12.Enabled = True
            RadioOR12.Enabled = True
            If RadioOR12.Checked Then
                BtnPfeExePath12.Enabled = True
            End If
        Else
            RadioPR12.Enabled = False
            RadioLT12.Enabled = False
            RadioEX12.Enabled = False
            RadioOR12.Enabled = False
            BtnPfeExePath12.Enabled = False
        End If
    End Sub

    ' ---------------------------------------------------------------------------
    ' Pfeアプリケーション(ラジオボックス)
    ' ---------------------------------------------------------------------------
    Private Sub Radio10_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioPR10.CheckedChanged, RadioOR10.CheckedChanged, RadioLT10.CheckedChanged, RadioEX10.CheckedChanged
        ' One handler serves all four radios of version 10 and runs twice per switch: once for the
        ' button that becomes checked and once for the button that loses its check.
        Dim myRadioButton As RadioButton
        myRadioButton = CType(sender, RadioButton)
        If myRadioButton.Checked Then
            ' The choice is made by the button's caption. For example, a button captioned "LT"
            ' puts the Pw10LT.exe path under the 32-bit Program Files folder into the text box.
            Select Case myRadioButton.Text
                Case "Pro"
                    TextPfeExePath10.Text = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86) & "\Evdera\PfePro10\Pw10.exe"
                Case "LT"
                    TextPfeExePath10.Text = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86) & "\Evdera\PfePro10\Pw10LT.exe"
                Case "EX"
                    TextPfeExePath10.Text = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86) & "\Evdera\PfePro10\Pw10EX.exe"
                ' Any other caption means manual entry, so the path box and the browse button
                ' become editable and the current text is left as it is.
                Case Else
                    TextPfeExePath10.Enabled = True
                    BtnPfeExePath10.Enabled = True
            End Select
        Else
            ' Only a button with an empty caption turns manual entry off when it loses its check;
            ' losing Pro, LT or EX changes nothing here.
            If myRadioButton.Text = "" Then
                TextPfeExePath10.Enabled = False
                BtnPfeExePath10.Enabled = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Version 11 counterpart of Radio10_CheckedChanged, using the Pfe11 folder and the Pw11 file
    ''' names.
    ''' </summary>
    Private Sub Radio11_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioPR11.CheckedChanged, RadioOR11.CheckedChanged, RadioLT11.CheckedChanged, RadioEX11.CheckedChanged
        Dim myRadioButton As RadioButton
        myRadioButton = CType(sender, RadioButton)
        If myRadioButton.Checked Then
            Select Case myRadioButton.Text
                Case "Pro"
                    TextPfeExePath11.Text = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86) & "\Evdera\Pfe11\Pw11.exe"
                Case "LT"
                    TextPfeExePath11.Text = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86) & "\Evdera\Pfe11\Pw11LT.exe"
                Case "EX"
                    TextPfeExePath11.Text = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86) & "\Evdera\Pfe11\Pw11EX.exe"
                Case Else
                    TextPfeExePath11.Enabled = True
                    BtnPfeExePath11.Enabled = True
            End Select
        Else
            If myRadioButton.Text = "" Then
                TextPfeExePath11.Enabled = False
                BtnPfeExePath11.Enabled = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Version 12 counterpart of Radio10_CheckedChanged, using the Pfe12 folder and the Pw12 file
    ''' names.
    ''' </summary>
    Private Sub Radio12_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioPR12.CheckedChanged, RadioOR12.CheckedChanged, RadioLT12.CheckedChanged, RadioEX12.CheckedChanged
        Dim myRadioButton As RadioButton
        myRadioButton = CType(sender, RadioButton)
        If myRadioButton.Checked Then
            Select Case myRadioButton.Text
                Case "Pro"
                    TextPfeExePath12.Text = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86) & "\Evdera\Pfe12\Pw12.exe"
                Case "LT"
                    TextPfeExePath12.Text = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86) & "\Evdera\Pfe12\Pw12LT.exe"
                Case "EX"
                    TextPfeExePath12.Text = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86) & "\Evdera\Pfe12\Pw12EX.exe"
                Case Else
                    TextPfeExePath12.Enabled = True
                    BtnPfeExePath12.Enabled = True
            End Select
        Else
            If myRadioButton.Text = "" Then
                TextPfeExePath12.Enabled = False
                BtnPfeExePath12.Enabled = False
            End If
        End If
    End Sub

    ' ---------------------------------------------------------------------------
    ' フォントサイズ
    ' ---------------------------------------------------------------------------
    Private Sub TextFontSizeTitle_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextFontSizeTitle.TextChanged, TextFontSizeField.TextChanged
        ' Shared by both font-size boxes, it keeps the text a whole number so that CInt in
        ' SaveSetting always gets digits.
        Dim myTextBox As ExTextBox
        myTextBox = CType(sender, ExTextBox)
        ' Val reads the leading number and "0" formats it with no decimals. For example, pasted
        ' "14pt" becomes "14" and empty text becomes "0". Reformatted text gives the same string
        ' again, so assigning it inside TextChanged settles after one pass.
        myTextBox.Text = Val(myTextBox.Text).ToString("0")
        ' Replacing Text moves the caret, so it is put back at the end to let typing continue.
        myTextBox.SelectionStart = myTextBox.Text.Length
    End Sub

    ''' <summary>
    ''' Home is marked handled, which works together with the TextChanged handler that keeps the
    ''' caret at the end.
    ''' </summary>
    Private Sub TextFontSizeTitle_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextFontSizeTitle.KeyDown, TextFontSizeField.KeyDown
        Select Case e.KeyCode
            Case Keys.Home
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' Only Backspace and the digits 0 to 9 pass; every other character is swallowed. Pasted text
    ''' is still caught by the TextChanged normalization.
    ''' </summary>
    Private Sub TextFontSizeTitle_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextFontSizeTitle.KeyPress, TextFontSizeField.KeyPress
        Select Case e.KeyChar
            Case ControlChars.Back
            ' An empty Case body lets the key through unchanged.
            Case "0"c To "9"c
            Case Else
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' Fills the choice lists once per load, before any saved value is applied.
    ''' </summary>
    Private Sub InitSetting()
        ' プリンター設定の取得
        Dim printDoc As New PrintDocument
        ' 用紙サイズ
        ComboPaperSize.Items.Clear()
        ' Paper names come from the default printer's settings, so the list differs from machine
        ' to machine.
        For Each paperSize As PaperSize In printDoc.PrinterSettings.PaperSizes
            ComboPaperSize.Items.Add(paperSize.PaperName)
        Next
        ' フォント
        Dim fonts As InstalledFontCollection
        fonts = New InstalledFontCollection()
        Dim families As FontFamily() = fonts.Families
        ComboFontNameTitle.Items.Clear()
        ComboFontNameField.Items.Clear()
        ' The same family names go into both font combos, in the order the collection returns
        ' them.
        For Each myFontFamily As FontFamily In families
            ComboFontNameTitle.Items.Add(myFontFamily.Name)
            ComboFontNameField.Items.Add(myFontFamily.Name)
        Next
        ' Both objects are only needed while the lists are filled, so they are disposed here.
        fonts.Dispose()
        printDoc.Dispose()
    End Sub

    ''' <summary>
    ''' Copies the stored settings into the controls and sets the enabled and visible state of each
    ''' version panel. The order matters, because setting Checked on the check boxes and radios
    ''' fires the handlers above.
    ''' </summary>
    Private Sub LoadSetting()
        ' バージョン情報の取得
        Dim ver As System.Diagnostics.FileVersionInfo = System.Diagnostics.FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly().Location)
        ' The version comes from the running assembly's file version resource.
        Label2.Text = "Version " + ver.FileVersion

        MyProjectSetting = ProjectIO.LoadSetting()

        ' Matching rules: an exact match with the saved name wins and ends the loop, otherwise the
        ' first name starting with "A4" is kept as a fallback, and if neither is found nothing is
        ' selected. For example, with items Letter, A4, A4 Small and B5 and "B5" saved, index 1 is
        ' set first and then replaced by index 3.
        ComboPaperSize.SelectedIndex = -1
        For i As Integer = 0 To ComboPaperSize.Items.Count - 1
            Dim value As String = CType(ComboPaperSize.Items(i), String)
            If value = MyProjectSetting.PaperName Then
                ComboPaperSize.SelectedIndex = i
                Exit For
            Else
                If value.StartsWith("A4") Then
                    If ComboPaperSize.SelectedIndex = -1 Then
                        ComboPaperSize.SelectedIndex = i
                    End If
                End If
            End If
        Next

        If MyProjectSetting.LandScape Then
            RadioPaperYoko.Checked = True
        Else
            RadioPaperTate.Checked = True
        End If

        ' Text is assigned directly, so a saved font that is no longer installed still shows by
        ' name.
        ComboFontNameTitle.Text = MyProjectSetting.FontNameTitle
        ComboFontNameField.Text = MyProjectSetting.FontNameField
        ' Assigning the sizes runs the TextChanged normalizer, so a stored value shows as
        ' whole-number text.
        TextFontSizeTitle.Text = MyProjectSetting.FontSizeTitle
        TextFontSizeField.Text = MyProjectSetting.FontSizeField

        ' Clearing first makes sure no old text is read as a stored path.
        TextPfeExePath10.Text = ""
        TextPfeExePath11.Text = ""
        TextPfeExePath12.Text = ""

        ' 過去バージョンの場合
        If MyProjectSetting.PfeExePath10.Length <> 0 Then
            ' The per-version field takes priority. Only when it is empty is the older single
            ' PfeExePath used, and only if it names this version's executable.
            TextPfeExePath10.Text = MyProjectSetting.PfeExePath10
        Else
            If MyProjectSetting.PfeExePath.Contains("Pw10") Then
                TextPfeExePath10.Text = MyProjectSetting.PfeExePath
            End If
        End If

        ' Everything starts disabled. Setting CheckVer10 and a radio below fires their handlers,
        ' which enable what is needed.
        RadioPR10.Enabled = False
        RadioLT10.Enabled = False
        RadioEX10.Enabled = False
        RadioOR10.Enabled = False
        TextPfeExePath10.Enabled = False
        BtnPfeExePath10.Enabled = False

        ' A version that IsPfeInstalled reports as missing has its whole panel hidden, and its
        ' check box keeps the state it had before.
        If Not MyProjectSetting.IsPfeInstalled(10) Then
            PanelVer10.Visible = False
        Else
            If TextPfeExePath10.Text.Length <> 0 Then
                CheckVer10.Checked = True
                ' Upper-casing both sides makes the comparison case-insensitive. Setting the
                ' matched radio then fires Radio10_CheckedChanged, which rewrites the box with the
                ' default path's casing.
                Select Case UCase(TextPfeExePath10.Text)
                    Case UCase(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86) & "\Evdera\PfePro10\Pw10.exe")
                        RadioPR10.Checked = True
                    Case UCase(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86) & "\Evdera\PfePro10\Pw10LT.exe")
                        RadioLT10.Checked = True
                    Case UCase(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86) & "\Evdera\PfePro10\Pw10EX.exe")
                        RadioEX10.Checked = True
                    ' A path that matches none of the three defaults is treated as a custom
                    ' location, and its box and browse button are enabled for editing.
                    Case Else
                        RadioOR10.Checked = True
                        TextPfeExePath10.Enabled = True
                        BtnPfeExePath10.Enabled = True
                End Select
            Else
                ' With no stored path the version is left off. Pro becomes the preselected choice,
                ' so that checking the box later starts from the default Pro path.
                CheckVer10.Checked = False
                RadioPR10.Checked = True
            End If
        End If

        ' Unlike version 10, the legacy path lookup and the disabling below run only when version
        ' 11 is installed.
        If Not MyProjectSetting.IsPfeInstalled(11) Then
            PanelVer11.Visible = False
        Else
            ' 過去バージョンの場合
            If MyProjectSetting.PfeExePath11.Length <> 0 Then
                TextPfeExePath11.Text = MyProjectSetting.PfeExePath11
            Else
                ' Falls back to the older single-path setting when it names a Pw11 executable.
                If MyProjectSetting.PfeExePath.Contains("Pw11") Then
                    TextPfeExePath11.Text = MyProjectSetting.PfeExePath
                End If
            End If

            ' Starts with everything disabled; the Checked assignments below re-enable controls
            ' through the handlers.
            RadioPR11.Enabled = False
            RadioLT11.Enabled = False
            RadioEX11.Enabled = False
            RadioOR11.Enabled = False
            TextPfeExePath11.Enabled = False
            BtnPfeExePath11.Enabled = False

            ' Same matching as version 10: a default path selects its radio, any other path
            ' selects the custom option.
            If TextPfeExePath11.Text.Length <> 0 Then
                CheckVer11.Checked = True
                Select Case UCase(TextPfeExePath11.Text)
                    Case UCase(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86) & "\Evdera\Pfe11\Pw11.exe")
                        RadioPR11.Checked = True
                    Case UCase(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86) & "\Evdera\Pfe11\Pw11LT.exe")
                        RadioLT11.Checked = True
                    Case UCase(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86) & "\Evdera\Pfe11\Pw11EX.exe")
                        RadioEX11.Checked = True
                    Case Else
                        RadioOR11.Checked = True
                        TextPfeExePath11.Enabled = True
                        BtnPfeExePath11.Enabled = True
                End Select
            Else
                CheckVer11.Checked = False
                RadioPR11.Checked = True
            End If
        End If

        ' Version 12 follows the same steps as version 11.
        If Not MyProjectSetting.IsPfeInstalled(12) Then
            PanelVer12.Visible = False
        Else
            ' 過去バージョンの場合
            If MyProjectSetting.PfeExePath12.Length <> 0 Then
                TextPfeExePath12.Text = MyProjectSetting.PfeExePath12
            Else
                ' Falls back to the older single-path setting when it names a Pw12 executable.
                If MyProjectSetting.PfeExePath.Contains("Pw12") Then
                    TextPfeExePath12.Text = MyProjectSetting.PfeExePath
                End If
            End If


            ' Starts with everything disabled; the Checked assignments below re-enable controls
            ' through the handlers.
            RadioPR12.Enabled = False
            RadioLT12.Enabled = False
            RadioEX12.Enabled = False
            RadioOR12.Enabled = False
            TextPfeExePath12.Enabled = False
            BtnPfeExePath12.Enabled = False

            ' A stored path turns the version on and picks the radio whose default path matches
            ' it.
            If TextPfeExePath12.Text.Length <> 0 Then
                CheckVer12.Checked = True
                Select Case UCase(TextPfeExePath12.Text)
                    Case UCase(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86) & "\Evdera\Pfe12\Pw12.exe")
                        RadioPR12.Checked = True
                    Case UCase(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86) & "\Evdera\Pfe12\Pw12LT.exe")
                        RadioLT12.Checked = True
                    Case UCase(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86) & "\Evdera\Pfe12\Pw12EX.exe")
                        RadioEX12.Checked = True
                    Case Else
                        RadioOR12.Checked = True
                        TextPfeExePath12.Enabled = True
                        BtnPfeExePath12.Enabled = True
                End Select
            Else
                CheckVer12.Checked = False
                RadioPR12.Checked = True
            End If
        End If

        ' The data folder is shown as stored, with no check that it exists.
        TextPfeDataDir.Text = MyProjectSetting.PfeDataDir
    End Sub

    ''' <summary>
    ''' Writes the control values into the same object that LoadSetting filled, then persists it.
    ''' </summary>
    Private Sub SaveSetting()
        ' Called before any field is assigned.
        MyProjectSetting.SetUpdateInfo()
        MyProjectSetting.PaperName = ComboPaperSize.Text
        MyProjectSetting.LandScape = RadioPaperYoko.Checked
        MyProjectSetting.FontNameTitle = ComboFontNameTitle.Text
        MyProjectSetting.FontNameField = ComboFontNameField.Text
        ' CInt works here because the KeyPress and TextChanged handlers keep these boxes
        ' digit-only, with "0" for empty.
        MyProjectSetting.FontSizeTitle = CInt(TextFontSizeTitle.Text)
        MyProjectSetting.FontSizeField = CInt(TextFontSizeField.Text)
        ' Clearing the older single path means later loads read only the per-version fields.
        MyProjectSetting.PfeExePath = ""

        ' An unchecked version is saved as an empty path, and LoadSetting reads that as "off".
        If CheckVer10.Checked Then
            MyProjectSetting.PfeExePath10 = TextPfeExePath10.Text
        Else
            MyProjectSetting.PfeExePath10 = ""
        End If
        If CheckVer11.Checked Then
            MyProjectSetting.PfeExePath11 = TextPfeExePath11.Text
        Else
            MyProjectSetting.PfeExePath11 = ""
        End If
        If CheckVer12.Checked Then
            MyProjectSetting.PfeExePath12 = TextPfeExePath12.Text
        Else
            MyProjectSetting.PfeExePath12 = ""
        End If
        ' The data folder is saved as typed, even if it is empty.
        MyProjectSetting.PfeDataDir = TextPfeDataDir.Text

        ' Writes the settings through ProjectIO.
        Call ProjectIO.SaveSetting(MyProjectSetting)
    End Sub

    ''' <summary>
    ''' Shows a file picker that opens in the folder of the current path and returns the chosen
    ''' file, or an empty string on cancel.
    ''' </summary>
    Private Function SelectPfeExeFile(ByVal defaultPath As String) As String
        Dim dlg As OpenFileDialog
        dlg = New OpenFileDialog

        Dim initDir As String
        initDir = String.Empty
        ' With no current path the initial directory stays empty, so the dialog picks its own
        ' starting folder.
        If Not String.IsNullOrEmpty(defaultPath) Then
            initDir = Path.GetDirectoryName(defaultPath)
        End If

        ' ダイアログの設定
        dlg.FileName = ""                                               ' デフォルトのファイル名
        dlg.InitialDirectory = initDir                                  ' デフォルトのディレクトリー
        dlg.Filter = "アプリケーション(*.EXE)|*.exe|すべてのファイル(*.*)|*.*" ' ファイルの種類の一覧に表示するフィルター
        dlg.FilterIndex = 1                                             ' フィルターの一覧で、選択されているリストのインデックス
        dlg.Title = "ひらいだしくんのアプリケーションを選択してください"     ' ダイアログのタイトル
        dlg.RestoreDirectory = True                                     ' ディレクトリーを記憶する・しない
        dlg.CheckFileExists = True                                      ' 存在しないパスを指定されたときの警告メッセージの表示
        dlg.CheckPathExists = True                                      ' 存在しないパスやファイル名の入力時に警告メッセージを表示

        ' CheckFileExists and CheckPathExists make the dialog itself reject names that do not
        ' exist.
        Dim result As DialogResult = dlg.ShowDialog()
        dlg.Dispose()
        If (result = DialogResult.OK) Then
            Return dlg.FileName
        End If
        ' Callers treat an empty result as "keep the current value".
        Return String.Empty
    End Function

    ''' <summary>
    ''' Folder picker, rooted at the desktop, that returns the chosen folder or an empty string on
    ''' cancel.
    ''' </summary>
    Private Function SelectPfeDataDir(ByVal defaultDir As String)
        Dim fbd As FolderBrowserDialog
        fbd = New FolderBrowserDialog()
        fbd.Description = "データ保存先を指定してください。"
        fbd.RootFolder = Environment.SpecialFolder.Desktop
        ' Preselects the folder already typed, so the dialog opens where the user left off.
        fbd.SelectedPath = defaultDir
        ' 新しいフォルダを作成可能なフォルダダイアログを表示する
        fbd.ShowNewFolderButton = True
        ' OK ボタンがクリックされたとき、選択されたパスを返す
        Dim result As DialogResult = fbd.ShowDialog(Me)
        fbd.Dispose()
        ' OK returns the chosen folder, and cancel falls through to the empty result.
        If (result = DialogResult.OK) Then
            Return fbd.SelectedPath
        End If
        Return String.Empty
    End Function

    ''' <summary>
    ''' Returns True after showing a message for the first checked version, in the order 10, 11, 12,
    ''' whose executable file does not exist. Unchecked versions and the data folder are not
    ''' checked.
    ''' </summary>
    Private Function IsErrorExeFile() As Boolean
        If CheckVer10.Checked Then
            If Not File.Exists(TextPfeExePath10.Text) Then
                MessageDialog.Show(New String() {TextPfeExePath10.Text, "ひらいだしくんのアプリケーションが見つかりません。", "設定を確認して再実行してください。"}, "ひらいだしくんの起動", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                ' Returning straight away means at most one message is shown per OK click.
                Return True
            End If
        End If
        If CheckVer11.Checked Then
            If Not File.Exists(TextPfeExePath11.Text) Then
                MessageDialog.Show(New String() {TextPfeExePath11.Text, "ひらいだしくんのアプリケーションが見つかりません。", "設定を確認して再実行してください。"}, "ひらいだしくんの起動", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Return True
            End If
        End If
        If CheckVer12.Checked Then
            If Not File.Exists(TextPfeExePath12.Text) Then
                MessageDialog.Show(New String() {TextPfeExePath12.Text, "ひらいだしくんのアプリケーションが見つかりません。", "設定を確認して再実行してください。"}, "ひらいだしくんの起動", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Return True
            End If
        End If
        ' Every checked version has an existing executable, so saving may go ahead.
        Return False
    End Function


End Class
