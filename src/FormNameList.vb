''' <summary>
''' The print order of the type (枠種), zone (工区) and element (部位) names of a project. The
''' sheet prints the types and zones in list order and sorts the element rows by BuiNameList.
''' </summary>
Public Class FormNameList

    Private MyProject As Project

    Public Sub New(ByVal myProject As Project)
        Me.MyProject = myProject
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
    End Sub

    Private Sub FormNameList_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CommonGui.SetWindowLocation(Me)
        ListShu.Items.AddRange(MyProject.ShuNameList.ToArray())
        ListKou.Items.AddRange(MyProject.KouNameList.ToArray())
        ListBui.Items.AddRange(MyProject.BuiNameList.ToArray())
    End Sub

    Private Sub BtnUp_Click(sender As Object, e As EventArgs) Handles BtnShuUp.Click, BtnKouUp.Click, BtnBuiUp.Click
        MoveSelected(GetList(sender), -1)
    End Sub

    Private Sub BtnDown_Click(sender As Object, e As EventArgs) Handles BtnShuDown.Click, BtnKouDown.Click, BtnBuiDown.Click
        MoveSelected(GetList(sender), 1)
    End Sub

    Private Function GetList(ByVal button As Object) As ListBox
        If button Is BtnShuUp OrElse button Is BtnShuDown Then
            Return ListShu
        ElseIf button Is BtnKouUp OrElse button Is BtnKouDown Then
            Return ListKou
        End If
        Return ListBui
    End Function

    ''' <summary>
    ''' Moves the selected name one place up (-1) or down (1); nothing moves past either end.
    ''' </summary>
    Private Sub MoveSelected(ByVal list As ListBox, ByVal offset As Integer)
        Dim index As Integer = list.SelectedIndex
        If index < 0 OrElse index + offset < 0 OrElse index + offset >= list.Items.Count Then
            Exit Sub
        End If
        Dim item As Object = list.Items(index)
        list.Items.RemoveAt(index)
        list.Items.Insert(index + offset, item)
        list.SelectedIndex = index + offset
    End Sub

    Private Sub BtnOK_Click(sender As Object, e As EventArgs) Handles BtnOK.Click
        SetOrder(MyProject.ShuNameList, ListShu)
        SetOrder(MyProject.KouNameList, ListKou)
        SetOrder(MyProject.BuiNameList, ListBui)
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub SetOrder(ByVal names As List(Of String), ByVal list As ListBox)
        names.Clear()
        For Each item As Object In list.Items
            names.Add(CStr(item))
        Next
    End Sub

End Class
