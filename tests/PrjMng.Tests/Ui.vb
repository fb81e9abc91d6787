''' <summary>
''' Drives the program's windows as a user does: finds controls by name, and answers the modal
''' dialogs (the program's own forms and the message boxes) in the order they open.
''' </summary>
Public Module Ui

    ''' <summary>The folder of the list and the settings, as ProjectIO names it.</summary>
    Public ReadOnly DataRoot As String = Path.GetDirectoryName(SharedField(GetType(ProjectIO), "PathNameProject2").Replace("\", "/"))
    ''' <summary>The key below HKEY_CURRENT_USER under which the windows remember their paths: FormExport's parent.</summary>
    Private ReadOnly RegistryRoot As String = Path.GetDirectoryName(SharedField(GetType(FormExport), "RegistryKeyExport").Replace("\", "/")).Substring("HKEY_CURRENT_USER/".Length).Replace("/", "\")
    ''' <summary>The installed-programs folder that run.sh fills with the stand-in programs.</summary>
    Public ReadOnly InstalledPrograms As String = Environment.GetEnvironmentVariable("PRJMNG_PROGRAMS")
    Public ReadOnly PfeDataDir As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "PfeData")

    ''' <summary>
    ''' Removes the saved list, the settings, the data folder and the remembered paths, so a test
    ''' starts as a new user.
    ''' </summary>
    Public Sub Fresh()
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree(RegistryRoot, False)
        For Each folder As String In {DataRoot, PfeDataDir}
            If Directory.Exists(folder) Then Directory.Delete(folder, True)
        Next
    End Sub

    Private Function SharedField(ByVal type As Type, ByVal name As String) As String
        Return CStr(type.GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing))
    End Function

    Public Function Find(Of T As Control)(ByVal parent As Control, ByVal name As String) As T
        Return CType(parent.Controls.Find(name, True).Single(), T)
    End Function

    Public Sub Click(ByVal parent As Control, ByVal name As String)
        Find(Of Button)(parent, name).PerformClick()
    End Sub

    ''' <summary>
    ''' Runs action; each modal dialog that opens meanwhile is handed to the next answer. Fails when
    ''' an answer is left over.
    ''' </summary>
    Public Sub WithDialogs(ByVal action As Action, ParamArray answers() As Action(Of Form))
        Dim queue As New Queue(Of Action(Of Form))(answers)
        ' A dialog opened by an answer is answered from the same queue. The answer runs posted
        ' to the dialog, not inside Tick: Mono does not raise Tick again while a handler runs.
        Dim seen As New HashSet(Of Form)
        Dim failure As Exception = Nothing
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                For Each form As Form In Application.OpenForms.Cast(Of Form)().ToList()
                    If Not (form.Modal AndAlso form.Visible AndAlso seen.Add(form)) Then Continue For
                    If failure Is Nothing AndAlso queue.Count > 0 Then
                        Dim answer As Action(Of Form) = queue.Dequeue()
                        form.BeginInvoke(
                            Sub()
                                Try
                                    answer(form)
                                Catch ex As Exception
                                    failure = ex
                                    form.DialogResult = DialogResult.Cancel
                                End Try
                            End Sub)
                    Else
                        ' After a failed answer, or with no answer left, every dialog is cancelled.
                        form.DialogResult = DialogResult.Cancel
                    End If
                    Return
                Next
            End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Stop()
            timer.Dispose()
        End Try
        If failure IsNot Nothing Then Throw New Exception("A dialog's answer failed", failure)
        Assert.Empty(queue)
    End Sub

    ''' <summary>An answer that closes the dialog with the given result, after checking its caption.</summary>
    Public Function Reply(ByVal caption As String, ByVal result As DialogResult) As Action(Of Form)
        Return Sub(form)
                   If caption IsNot Nothing Then Assert.Equal(caption, form.Text)
                   form.DialogResult = result
               End Sub
    End Function

    ''' <summary>An answer that drives the dialog, a form of the program, through the given steps.</summary>
    Public Function Drive(Of T As Form)(ByVal steps As Action(Of T)) As Action(Of Form)
        Return Sub(form) steps(Assert.IsType(Of T)(form))
    End Function

    Public Sub SelectRow(ByVal form As FormPorjectList, ByVal name As String)
        Dim grid As DataGridView = Find(Of DataGridView)(form, "DgvProjectList")
        Dim row As DataGridViewRow = grid.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CStr(r.Cells(1).Value) = name)
        grid.CurrentCell = row.Cells(2)
    End Sub

    Public Function ShowList() As FormPorjectList
        Dim form As New FormPorjectList()
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    Public Function ListRows(ByVal form As FormPorjectList) As List(Of String)
        Dim grid As DataGridView = Find(Of DataGridView)(form, "DgvProjectList")
        Return grid.Rows.Cast(Of DataGridViewRow)().Where(Function(r) r.Visible).
            Select(Function(r) CStr(r.Cells(1).Value)).ToList()
    End Function

    Public Function NewProject(ByVal name As String, Optional ByVal classfy As String = "") As Project
        Dim project As New Project(name, "元請" & name)
        project.ClassfyName = classfy
        project.FloorUp = 1
        project.AddFloor("F01", "1F")
        project.AddFloor("G1", "基礎")
        project.AddCrude("雑工事")
        Return project
    End Function

    ''' <summary>Writes a data file with its companions; version mark &HA0, &HB0 or &HC0.</summary>
    Public Function WriteDataFile(ByVal pathName As String, Optional ByVal mark As Integer = &HC0) As String
        Directory.CreateDirectory(Path.GetDirectoryName(pathName))
        File.WriteAllText(pathName, "name" & vbCrLf & ChrW(mark), System.Text.Encoding.Unicode)
        Dim baseName As String = Path.Combine(Path.GetDirectoryName(pathName), Path.GetFileNameWithoutExtension(pathName))
        File.WriteAllText(baseName & ".PXAB", "")
        File.WriteAllText(baseName & ".PXAS", "")
        Using picture As New System.Drawing.Bitmap(8, 6)
            picture.Save(baseName & ".jpg", System.Drawing.Imaging.ImageFormat.Jpeg)
        End Using
        Return pathName
    End Function

    ''' <summary>The text of a message box (Mono's MessageBoxForm keeps it in msgbox_text).</summary>
    Public Function MessageText(ByVal box As Form) As String
        Return CStr(box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box))
    End Function

    ''' <summary>A double-click on a grid cell, as the grid raises it.</summary>
    Public Sub DoubleClick(ByVal grid As DataGridView, ByVal column As Integer, ByVal row As Integer)
        grid.GetType().GetMethod("OnCellDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
            Invoke(grid, New Object() {New DataGridViewCellEventArgs(column, row)})
    End Sub

End Module
