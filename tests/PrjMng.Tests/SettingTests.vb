''' <summary>
''' The settings window (job 13) and the settings rules: program paths per version, the installed
''' versions that the shell stand-in lists, the old single path.
''' </summary>
Public Class SettingTests

    ''' <summary>
    ''' Install points PRJMNG_PROGRAMS at this temp folder, and the settings then look there for
    ''' installed versions, as the last test shows by adding and deleting folders.
    ''' </summary>
    Private Shared ReadOnly Programs As String = Path.Combine(Path.GetTempPath(), "PrjMngPrograms")
    ''' <summary>The names of the program folders that run.sh made, one a version.</summary>
    Private Shared ReadOnly Installed As String() = Directory.GetDirectories(InstalledPrograms).Select(Function(folder) Path.GetFileName(folder)).ToArray()

    Private Shared Function Folder(ByVal version As Integer) As String
        ' Single throws unless exactly one installed folder name ends with the version's digits,
        ' so an ambiguous or missing version fails the test here.
        Return Installed.Single(Function(name) name.EndsWith(version.ToString()))
    End Function

    ''' <summary>Installs the named program folders (each with its PwNN.exe) for this test only.</summary>
    Private Shared Function Install(ParamArray versions() As Integer) As Dictionary(Of Integer, String)
        ' Clearing the folder first means that folders left by an earlier test never count as
        ' installed.
        If Directory.Exists(Programs) Then Directory.Delete(Programs, True)
        Environment.SetEnvironmentVariable("PRJMNG_PROGRAMS", Programs)
        Dim exes As New Dictionary(Of Integer, String)
        For Each version As Integer In versions
            Dim dir As String = Path.Combine(Programs, Folder(version))
            Directory.CreateDirectory(dir)
            ' For version 12 this creates Pw12.exe inside Folder(12), an empty file that the
            ' settings window can find on disk.
            exes(version) = Path.Combine(dir, "Pw" & version & ".exe")
            File.WriteAllText(exes(version), "")
        Next
        Return exes
    End Function

    Private Shared Sub InSettings(ByVal form As FormPorjectList, ByVal steps As Action(Of FormSetting), ParamArray more() As Action(Of Form))
        ' The settings window gets the first answer; any dialog it opens, such as the message box
        ' after a refused OK, takes the answers in more, in order.
        Dim answers As New List(Of Action(Of Form)) From {Drive(steps)}
        answers.AddRange(more)
        WithDialogs(Sub() Click(form, "BtnSetting"), answers.ToArray())
    End Sub

    <Fact>
    Public Sub SettingsAreShownChangedSavedAndUsedByTheOtherWindows()
        Fresh()
        ' Only versions 11 and 12 are installed. The saved project A gives BtnOpen a row to open
        ' at the end.
        Dim exes As Dictionary(Of Integer, String) = Install(11, 12)
        ProjectIO.SaveProject(New ProjectCollection From {NewProject("A")})
        Dim form As FormPorjectList = ShowList()
        Dim dataDir As String = Path.Combine(Path.GetTempPath(), "PrjMngData")
        Dim otherPaper As String = Nothing
        InSettings(form,
            Sub(setting)
                ' Version 10 is not installed, so its panel is hidden, while the panel for 12 is
                ' shown.
                Assert.False(Find(Of Panel)(setting, "PanelVer10").Visible)
                Assert.True(Find(Of Panel)(setting, "PanelVer12").Visible)
                Dim paper As ComboBox = Find(Of ComboBox)(setting, "ComboPaperSize")
                Assert.True(paper.Items.Count > 1)
                ' A new setting starts with an A4 paper name, landscape, and a title font size of
                ' 14.
                Assert.StartsWith("A4", paper.Text)
                Assert.True(Find(Of RadioButton)(setting, "RadioPaperYoko").Checked)
                Assert.Equal("14", Find(Of TextBox)(setting, "TextFontSizeTitle").Text)
                ' The last of several paper items is chosen, so the saved PaperName can be checked
                ' against a value set through the combo.
                otherPaper = CStr(paper.Items(paper.Items.Count - 1))
                paper.Text = otherPaper
                Find(Of RadioButton)(setting, "RadioPaperTate").Checked = True
                Find(Of TextBox)(setting, "TextFontSizeField").Text = "12"
                Find(Of CheckBox)(setting, "CheckVer12").Checked = True
                Find(Of RadioButton)(setting, "RadioOR12").Checked = True
                Find(Of TextBox)(setting, "TextPfeExePath12").Text = exes(12)
                Find(Of TextBox)(setting, "TextPfeDataDir").Text = dataDir
                ' OK saves the setting, and LoadSetting below reads it back from disk.
                Click(setting, "BtnOK")
            End Sub)
        Dim saved As ProjectSetting = ProjectIO.LoadSetting()
        ' Only the version 12 path was entered, so the paths of 11 and the old single path are
        ' saved empty, even though a new setting starts with a non-empty single path.
        Assert.Equal({otherPaper, exes(12), "", "", dataDir}, {saved.PaperName, saved.PfeExePath12, saved.PfeExePath11, saved.PfeExePath, saved.PfeDataDir})
        Assert.False(saved.LandScape)
        Assert.Equal(12, saved.FontSizeField)
        InSettings(form,
            Sub(setting)
                Assert.Equal(otherPaper, Find(Of ComboBox)(setting, "ComboPaperSize").Text)
                Assert.True(Find(Of RadioButton)(setting, "RadioPaperTate").Checked)
                Assert.True(Find(Of CheckBox)(setting, "CheckVer12").Checked)
                Assert.True(Find(Of RadioButton)(setting, "RadioOR12").Checked)
                Assert.Equal(exes(12), Find(Of TextBox)(setting, "TextPfeExePath12").Text)
                Assert.False(Find(Of CheckBox)(setting, "CheckVer11").Checked)
                Find(Of TextBox)(setting, "TextPfeDataDir").Text = "cancelled"
                ' Cancel drops the data folder typed just before it, and the next line checks that
                ' the saved folder is unchanged.
                Click(setting, "BtnCancel")
            End Sub)
        Assert.Equal(dataDir, ProjectIO.LoadSetting().PfeDataDir)
        ' The wizard offers the versions whose path is set, and the detail window finds version 12.
        WithDialogs(Sub() Click(form, "BtnNew"),
            Drive(Of FormWizard)(
                Sub(wizard)
                    ' Only version 12 has a path, so it is the only version offered.
                    Assert.True(Find(Of RadioButton)(wizard, "RadioVer12").Visible)
                    Assert.False(Find(Of RadioButton)(wizard, "RadioVer11").Visible)
                    Assert.False(Find(Of RadioButton)(wizard, "RadioVer10").Visible)
                    Click(wizard, "BtnCancel")
                End Sub))
        WithDialogs(Sub() Click(form, "BtnOpen"),
            Drive(Of FormDetail)(
                Sub(detail)
                    Assert.NotEqual(Drawing.Color.Red, Find(Of Label)(detail, "LabelPfeVersion").BackColor)
                    Click(detail, "BtnClose")
                End Sub))
        form.Close()
    End Sub

    <Fact>
    Public Sub ACheckedVersionWithoutItsProgramKeepsTheWindowOpen()
        Fresh()
        Install(12)
        Dim form As FormPorjectList = ShowList()
        InSettings(form,
            Sub(setting)
                Find(Of CheckBox)(setting, "CheckVer12").Checked = True
                Find(Of RadioButton)(setting, "RadioOR12").Checked = True
                ' Version 12 is checked with a path to a file that does not exist.
                Find(Of TextBox)(setting, "TextPfeExePath12").Text = Path.Combine(Programs, "none.exe")
                Click(setting, "BtnOK")
                ' The message box opens modally inside PerformClick and is answered by the second
                ' action. When Click returns, the window is still visible because the OK was
                ' refused.
                Assert.True(setting.Visible)
                Click(setting, "BtnCancel")
            End Sub,
            Sub(message)
                ' The message starts with the missing path and a line break, followed by the text
                ' checked on the next line.
                Assert.StartsWith(Path.Combine(Programs, "none.exe") & vbCrLf, MessageText(message))
                Assert.Contains("のアプリケーションが見つかりません。", MessageText(message))
                message.DialogResult = DialogResult.OK
            End Sub)
        form.Close()
        ' Fresh removed DataRoot, and the file is still absent, so neither the refused OK nor the
        ' Cancel wrote it.
        Assert.False(File.Exists(Path.Combine(DataRoot, "_ProjectSetting3.xml")))
    End Sub

    <Fact>
    Public Sub TheOldSinglePathAndTheStandardPathsAreRecognised()
        Fresh()
        Install(10, 11, 12)
        Dim old As New ProjectSetting()
        ' The standard paths of version 12 lie beside the path that a new setting starts with.
        Dim standard As String = old.PfeExePath
        ' The old single path points at a Pw11.exe outside the standard folders, and version 12
        ' gets the LT file name in other casing.
        old.PfeExePath = "/opt/old/Pw11.exe"
        old.PfeExePath12 = standard.Replace("Pw12.exe", "pw12lt.EXE")
        ProjectIO.SaveSetting(old)
        Dim form As FormPorjectList = ShowList()
        InSettings(form,
            Sub(setting)
                ' Version 10 is installed but has no path, so it stays unchecked and its PR choice
                ' is disabled.
                Assert.False(Find(Of CheckBox)(setting, "CheckVer10").Checked)
                Assert.False(Find(Of RadioButton)(setting, "RadioPR10").Enabled)
                ' The old single path is recognised as version 11 by its file name and shown as
                ' the other-path choice, with the text box editable.
                Assert.True(Find(Of CheckBox)(setting, "CheckVer11").Checked)
                Assert.True(Find(Of RadioButton)(setting, "RadioOR11").Checked)
                Assert.Equal("/opt/old/Pw11.exe", Find(Of TextBox)(setting, "TextPfeExePath11").Text)
                Assert.True(Find(Of TextBox)(setting, "TextPfeExePath11").Enabled)
                ' The lowercase pw12lt.EXE is matched as the LT standard path and shown as
                ' Pw12LT.exe, locked against editing.
                Assert.True(Find(Of RadioButton)(setting, "RadioLT12").Checked)
                Assert.Equal(standard.Replace("Pw12.exe", "Pw12LT.exe"), Find(Of TextBox)(setting, "TextPfeExePath12").Text)
                Assert.False(Find(Of TextBox)(setting, "TextPfeExePath12").Enabled)
                Find(Of RadioButton)(setting, "RadioEX12").Checked = True
                ' Choosing EX puts the EX standard path in the same locked box.
                Assert.Equal(standard.Replace("Pw12.exe", "Pw12EX.exe"), Find(Of TextBox)(setting, "TextPfeExePath12").Text)
                Click(setting, "BtnCancel")
            End Sub)
        form.Close()
    End Sub

    <Fact>
    Public Sub ProgramPathChoices()
        Dim setting As New ProjectSetting()
        setting.PfeExePath = "default.exe"
        ' With only the single path set, version 11 falls back to it, while the per-version lookup
        ' returns an empty string.
        Assert.Equal("default.exe", setting.GetPfeExePath(11))
        Assert.Equal("", setting.GetPfeVerExePath(11))
        setting.PfeExePath10 = "10.exe"
        setting.PfeExePath12 = "12.exe"
        ' With paths for 10 and 12 set, version 0 gives the path of 10 and version 11 gives the
        ' path of 12. Version 13 falls back to the single path in both lookups.
        Assert.Equal("10.exe", setting.GetPfeExePath(0))
        Assert.Equal("12.exe", setting.GetPfeExePath(11))
        Assert.Equal("default.exe", setting.GetPfeExePath(13))
        Assert.Equal("10.exe", setting.GetPfeVerExePath(10))
        Assert.Equal("default.exe", setting.GetPfeVerExePath(13))
    End Sub

    <Fact>
    Public Sub InstalledVersionsAreTheMatchingProgramFolders()
        ' With no versions, the programs folder exists but is empty, so nothing counts as
        ' installed.
        Install()
        Dim setting As New ProjectSetting()
        Assert.False(setting.IsPfeInstalled(12))
        Directory.CreateDirectory(Path.Combine(Programs, Folder(12) & " Pro"))
        Assert.True(setting.IsPfeInstalled(12))
        ' A folder whose name starts with Folder(12) counts for version 12, and its full name is
        ' returned.
        Assert.Equal(Folder(12) & " Pro", setting.IsInstalledApplication(Folder(12)))
        Assert.False(setting.IsPfeInstalled(11))
        Assert.False(setting.IsPfeInstalled(0))
        ' The same setting object reports false after the delete, so the folders are read at each
        ' call rather than once at construction.
        Directory.Delete(Programs, True)
        Assert.False(setting.IsPfeInstalled(12))
    End Sub

End Class
