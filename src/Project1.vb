' Stores and loads project lists and settings as UTF-8 XML files under the current user's local
' application data folder, and defines the serializable project, floor and crude types that those
' files hold. LoadProject reads the newer project list file first. When that file yields no
' projects, it offers to import the older file: each imported project is stamped with a version
' read from its first existing floor file, empty floor orders are filled in, and the result is
' re-saved to the newer location. Settings use the same newer-then-older lookup, but SaveSetting
' writes only the newer file. Every load and save rethrows any exception to its caller unchanged.
Imports System
Imports System.Collections.Generic
Imports System.Text
Imports System.Xml.Serialization
Imports System.IO
Imports System.IO.Compression
Imports System.Reflection
Imports Microsoft.VisualBasic

''' <summary>
''' Shared helpers only, with no instance state; the four path fields are fixed once per process
''' from the current user's folder.
''' </summary>
Public Class ProjectIO
    ''' <summary>
    ''' Values returned by the version checks and stored in Project.PfeVersion, which is serialized
    ''' as a plain integer.
    ''' </summary>
    Public Enum PfeExeVersion
        Version10 = 10
        Version11 = 11
        Version12 = 12
    End Enum

    ''' <summary>
    ''' Older settings and project list files; they are only read, as fallbacks when the newer files
    ''' are absent or empty.
    ''' </summary>
    Private Shared ReadOnly PathNameSetting As String = String.Concat(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "\Evdera\_ProjectSetting.xml")
    Private Shared ReadOnly PathNameProject As String = String.Concat(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "\Evdera\_ProjectList.xml")
    ''' <summary>
    ''' Newer files; the parameterless saves always write here.
    ''' </summary>
    Private Shared ReadOnly PathNameSetting2 As String = String.Concat(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "\Evdera\_ProjectSetting3.xml")
    Private Shared ReadOnly PathNameProject2 As String = String.Concat(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "\Evdera\_ProjectList3.xml")

    Public Shared Sub SetProjectMode()
        Dim args() As String = Environment.GetCommandLineArgs()


    End Sub


    ''' <summary>
    ''' When neither file exists, the object from the default constructor is returned.
    ''' </summary>
    Public Shared Function LoadSetting() As ProjectSetting
        Dim MyProjectSetting As New ProjectSetting
        Try
            If My.Computer.FileSystem.FileExists(PathNameSetting2) Then
                Dim XmlS As New XmlSerializer(GetType(ProjectSetting))
                Using XmlR As New System.IO.StreamReader(PathNameSetting2, New System.Text.UTF8Encoding(False))
                    MyProjectSetting = DirectCast(XmlS.Deserialize(XmlR), ProjectSetting)
                End Using
                ' Skips the older file once the newer one has been read, so the newer file wins
                ' when both exist.
                Exit Try
            End If
            If My.Computer.FileSystem.FileExists(PathNameSetting) Then
                Dim XmlS As New XmlSerializer(GetType(ProjectSetting))
                Using XmlR As New System.IO.StreamReader(PathNameSetting, New System.Text.UTF8Encoding(False))
                    MyProjectSetting = DirectCast(XmlS.Deserialize(XmlR), ProjectSetting)
                End Using
            End If
        Catch ex As Exception
            Throw
        End Try
        Return MyProjectSetting
    End Function


    ''' <summary>
    ''' Creates the folder first because StreamWriter does not create missing directories.
    ''' Overwrites the newer settings file and leaves the older one untouched.
    ''' </summary>
    Public Shared Sub SaveSetting(ByVal myProjectSetting As ProjectSetting)
        Dim FileDir As String = System.IO.Path.GetDirectoryName(PathNameSetting2)
        Try
            If My.Computer.FileSystem.DirectoryExists(FileDir) = False Then
                My.Computer.FileSystem.CreateDirectory(FileDir)
            End If
            Dim XmlS As New XmlSerializer(GetType(ProjectSetting))
            Using XmlW As New System.IO.StreamWriter(PathNameSetting2, False, New System.Text.UTF8Encoding(False))
                XmlS.Serialize(XmlW, myProjectSetting)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Zero projects from the newer file is handled the same as a missing file. So if the newer
    ''' list is emptied while the older file still has projects, the import prompt appears again.
    ''' </summary>
    Public Shared Function LoadProject() As ProjectCollection

        '※．古いバージョンのXMLがあるかと思いますが、サブ項目の"HeightValue"と"LevelValue"については
        '　int型には空文字列が読み込めないので、ロードされた時点で０が格納されています。
        '　なので、古いバージョン -> 新しいバージョンへの変換処理は必要ないと思われます。

        Dim myProjectCollection As ProjectCollection = ProjectIO.LoadProject(PathNameProject2)


        'ロードの失敗 or プロジェクトがゼロのとき
        If myProjectCollection.Count = 0 Then
            ' Uses the path overload, which returns an empty collection rather than Nothing when
            ' the older file is absent.
            Dim OtherVersionProjectCollection As ProjectCollection = ProjectIO.LoadProject(PathNameProject)

            If OtherVersionProjectCollection.Count > 0 Then
                ' Only OK imports. Cancel or any other result falls through, and the empty newer
                ' collection is returned, so the prompt reappears on the next load.
                Select Case MsgBox("旧バージョンのデータをインポートしますか？", MsgBoxStyle.OkCancel)
                    Case MsgBoxResult.Ok
                        ' The version is read from the floor file paths before orders are set;
                        ' SetDataOrder does not touch PathValue, so the order of these two calls
                        ' does not change the version found.
                        For Each Project As Project In OtherVersionProjectCollection
                            '  旧データにPXAバージョン情報を付与
                            Project.PfeVersion = ProjectIO.CheckPXAVersion(Project.FloorList)

                            '  古いデータ順
                            ProjectIO.SetDataOrder(Project.FloorList)
                        Next
                        '  新形式で保存
                        ProjectIO.SaveProject(OtherVersionProjectCollection)

                        ' After saving, the imported collection is returned here, so the Else
                        ' branch's ordering loop is not run on it a second time.
                        Return OtherVersionProjectCollection

                    Case MsgBoxResult.Cancel
                    Case Else
                End Select
            End If

            '   古いデータが存在していない場合
        Else
            '   新しいデータが存在している場合
            '  古いデータ順
            For Each Project As Project In myProjectCollection
                ' Only floors with an empty DataOrder are filled, so orders already stored in the
                ' newer file are kept.
                ProjectIO.SetDataOrder(Project.FloorList)
            Next
        End If

        Return myProjectCollection

    End Function

    ''' <summary>
    ''' Returns an empty collection when the file is absent. A malformed file makes Deserialize
    ''' throw, and that exception is rethrown.
    ''' </summary>
    Public Shared Function LoadProject(ByVal path As String) As ProjectCollection
        Dim myProjectCollection As New ProjectCollection
        Try
            If My.Computer.FileSystem.FileExists(path) Then
                Dim XmlS As New XmlSerializer(GetType(ProjectCollection))
                Using XmlR As New System.IO.StreamReader(path, New System.Text.UTF8Encoding(False))
                    myProjectCollection = DirectCast(XmlS.Deserialize(XmlR), ProjectCollection)
                End Using
            End If
        Catch ex As Exception
            Throw
        End Try
        Return myProjectCollection
    End Function

    Public Shared Sub SaveProject(ByVal myProjectCollection As ProjectCollection)
        ' Default target is the newer project list, so the older file is never rewritten by this
        ' overload.
        SaveProject(myProjectCollection, PathNameProject2)
    End Sub

    Public Shared Sub SaveProject(ByVal myProjectCollection As ProjectCollection, ByVal path As String)
        Dim FileDir As String = System.IO.Path.GetDirectoryName(path)
        Try
            ' GetDirectoryName gives an empty string for a bare file name, which means the current
            ' directory, so folder creation is skipped in that case.
            If String.IsNullOrEmpty(FileDir) = False Then
                If My.Computer.FileSystem.DirectoryExists(FileDir) = False Then
                    My.Computer.FileSystem.CreateDirectory(FileDir)
                End If
            End If

            Dim XmlS As New XmlSerializer(GetType(ProjectCollection))
            ' Passing False for append truncates any existing file. UTF8Encoding(False) writes no
            ' byte order mark, matching the readers in this class.
            Using XmlW As New System.IO.StreamWriter(path, False, New System.Text.UTF8Encoding(False))
                XmlS.Serialize(XmlW, myProjectCollection)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Only the first floor whose path exists decides the version; floors whose files are missing
    ''' are skipped. An empty list, or one with no existing file, gives Version12.
    ''' </summary>
    Public Shared Function CheckPXAVersion(ByVal floorlist As FloorCollection) As Integer
        For Each FloorData As Floor In floorlist
            If My.Computer.FileSystem.FileExists(FloorData.PathValue) Then
                Return _CheckPXAVersion(FloorData.PathValue)
            End If
        Next

        Return PfeExeVersion.Version12
    End Function


    Public Shared Function _CheckPXAVersion(ByVal Path As String) As Integer
        Dim DevVer As Integer
        '開くファイルが存在しない場合は、何もしない
        If (My.Computer.FileSystem.FileExists(Path) = False) Then
            Return PfeExeVersion.Version12
        End If

        ' Reads the file as UTF-16 little-endian. The first line is discarded, and the single
        ' character after its line break is the version mark. At end of file, Read returns -1.
        Dim sr As New StreamReader(Path, System.Text.Encoding.GetEncoding("unicode"))
        Dim InpName As String = sr.ReadLine()
        Dim DevMode As Integer = sr.Read()

        sr.Close()

        ' &HA0 maps to Version10 and &HB0 to Version11. &HC0 and every other value, including -1,
        ' give Version12.
        Select Case DevMode
            Case &HA0
                DevVer = PfeExeVersion.Version10
            Case &HB0
                DevVer = PfeExeVersion.Version11
            Case &HC0
                DevVer = PfeExeVersion.Version12
            Case Else
                DevVer = PfeExeVersion.Version12
        End Select

        Return DevVer
    End Function

    ''' <summary>
    ''' Builds an order code from all digits of DataName joined together and from the remaining
    ''' non-digit text. For example, "12F" gives num 12 and remainder "F", so the result is "F12".
    ''' "B1F2" gives num 12 and remainder "BF", so the result is "B12".
    ''' </summary>
    Public Shared Sub SetDataOrder(ByVal Floors As FloorCollection)
        'データ順のセットを行う
        For Each Floor As Floor In Floors
            If (Not String.IsNullOrEmpty(Floor.DataOrder)) Then
                'すでに【データ順】が設定されている場合は何もしない
                Continue For
            End If

            '数値とそれ以外とに分離
            Dim num As Integer = CInt(Val(System.Text.RegularExpressions.Regex.Replace(Floor.DataName, "[^0-9]", "")))
            Select Case System.Text.RegularExpressions.Regex.Replace(Floor.DataName, "[0-9]", "")
                Case "土間"
                    Floor.DataOrder = "D"
                Case "基礎"
                    ' Only this case raises zero to 1, so this name without digits still gets
                    ' "G1", while the other lettered cases keep 0.
                    If (num = 0) Then
                        num = 1
                    End If
                    Floor.DataOrder = "G" & num
                Case "PHF"
                    Floor.DataOrder = "P" & num
                Case "BF"
                    Floor.DataOrder = "B" & num
                Case "F"
                    Floor.DataOrder = "F" & num


                ' Reached when the remainder is not exactly one of the literals above.
                Case Else
                    'データ順として設定を行うのは「名称」の数字を除いた部分にこれらの文字列が含まれている場合であり、
                    'これ以外の場合は何もしないということ。
                    Select Case True
                        ' A remainder that merely contains "土間" among other text also gets "D".
                        ' Any other remainder leaves DataOrder empty, so that floor is examined
                        ' again on every later load.
                        Case System.Text.RegularExpressions.Regex.Replace(Floor.DataName, "[0-9]", "") Like "*土間*"
                            Floor.DataOrder = "D"
                    End Select
            End Select
        Next
    End Sub
End Class

''' <summary>
''' Serializes as a root element named ProjectList, holding one element per Project.
''' </summary>
<System.Xml.Serialization.XmlRoot(ElementName:="ProjectList")> _
Public Class ProjectCollection
    Inherits System.Collections.ObjectModel.Collection(Of Project)

End Class

Public Class ClassfyCollection
    Inherits System.Collections.ObjectModel.Collection(Of String)
End Class

''' <summary>
''' Public fields are what XmlSerializer writes, so renaming a field changes the element name in
''' saved files.
''' </summary>
Public Class Project
    Public Version As String
    Public PfeVersion As Integer

    Public CreateDate As String
    Public CreateTime As String
    Public UpdateDate As String
    Public UpdateTime As String

    Public ClassfyName As String
    Public ProjectName As String
    Public MotoukeName As String

    '計画階
    Public FloorPh As Integer
    '立上がり
    Public FloorUp As Integer
    '立下がり
    Public FloorDown As Integer
    '１FL
    Public GL1FL As Integer
    Public FloorB As Integer
    Public FloorD As Integer

    Public Memo As String
    Public Closed As Boolean

    <XmlElement(GetType(FloorCollection))> _
    Public FloorList As FloorCollection
    <XmlElement(GetType(CrudeCollection))> _
    Public CrudeList As CrudeCollection

    Public ShuNameList As List(Of String)
    ''' <summary>
    ''' The Used flag lists are XmlIgnore, so after a load they are the empty lists created by the
    ''' constructor. Nothing in this code keeps them the same length as the name lists.
    ''' </summary>
    <Xml.Serialization.XmlIgnore()>
    Public ShuNameUsed As List(Of Boolean)
    Public KouNameList As List(Of String)
    <Xml.Serialization.XmlIgnore()>
    Public KouNameUsed As List(Of Boolean)
    Public BuiNameList As List(Of String)
    <Xml.Serialization.XmlIgnore()>
    Public BuiNameUsed As List(Of Boolean)

    ''' <summary>
    ''' Also runs when XmlSerializer creates each Project during a load. Values present in the file
    ''' then overwrite these defaults, and elements missing from older files keep them, for example
    ''' PfeVersion 12.
    ''' </summary>
    Public Sub New()
        Dim asm As Assembly = Assembly.GetExecutingAssembly()
        ' Records the version of the running assembly, not the version of the data.
        Me.Version = asm.GetName().Version.ToString()
        Me.PfeVersion = ProjectIO.PfeExeVersion.Version12

        ' In these custom formats "/" and ":" are replaced by the current culture's separators, so
        ' the stored strings can differ between machines.
        Me.CreateDate = DateTime.Now.ToString("yyyy/MM/dd")
        Me.CreateTime = DateTime.Now.ToString("HH:mm:ss")
        Me.UpdateDate = Nothing
        Me.UpdateTime = Nothing

        Me.ClassfyName = String.Empty
        Me.ProjectName = String.Empty
        Me.MotoukeName = String.Empty

        '計画階層
        Me.FloorPh = 0
        '立上がり
        Me.FloorUp = 0
        '立下がり
        Me.FloorDown = 0
        '1FL
        Me.GL1FL = 0
        '土間
        Me.FloorB = 1
        '基礎
        Me.FloorD = 0

        Me.Memo = String.Empty
        Me.FloorList = New FloorCollection
        Me.CrudeList = New CrudeCollection

        Me.ShuNameList = New List(Of String)
        Me.KouNameList = New List(Of String)
        Me.BuiNameList = New List(Of String)

        ShuNameUsed = New List(Of Boolean)
        KouNameUsed = New List(Of Boolean)
        BuiNameUsed = New List(Of Boolean)

        Closed = False
    End Sub
    Public Sub New(ByVal proj As String, ByVal moto As String)
        Me.New()
        Me.ProjectName = proj
        Me.MotoukeName = moto
    End Sub

    Public Sub AddFloor()
        Me.FloorList.Add(New Floor)
    End Sub
    Public Sub AddFloor(ByVal order As String, ByVal name As String)
        Me.FloorList.Add(New Floor(order, name))
    End Sub
    Public Sub AddCrude()
        Me.CrudeList.Add(New Crude)
    End Sub
    Public Sub AddCrude(ByVal name As String)
        Me.CrudeList.Add(New Crude(name))
    End Sub
    Public Sub InsertFloor(ByVal index As Integer)
        Me.FloorList.Insert(index, New Floor)
    End Sub
    Public Sub InsertFloor(ByVal index As Integer, ByVal order As String, ByVal name As String)
        Me.FloorList.Insert(index, New Floor(order, name))
    End Sub
    Public Sub InsertCrude(ByVal index As Integer)
        Me.CrudeList.Insert(index, New Crude)
    End Sub
    Public Sub InsertCrude(ByVal index As Integer, ByVal name As String)
        Me.CrudeList.Insert(index, New Crude(name))
    End Sub
    ''' <summary>
    ''' Adds only when no crude already has this DataName; String.Equals here is ordinal and
    ''' case-sensitive.
    ''' </summary>
    Public Sub InsertCrudeByName(ByVal key As String)
        For index As Integer = 0 To Me.CrudeList.Count - 1
            If Me.CrudeList(index).DataName.Equals(key) Then
                Return
            End If
        Next
        Me.CrudeList.Add(New Crude(key))
    End Sub
    Public Sub RemoveFloor(ByVal index As Integer)
        Me.FloorList.RemoveAt(index)
    End Sub
    ''' <summary>
    ''' Removes only the first floor with a matching name. Exit For also stops the loop from
    ''' indexing past the shortened list.
    ''' </summary>
    Public Sub RemoveFloorByName(ByVal key As String)
        For index As Integer = 0 To Me.FloorList.Count - 1
            If Me.FloorList(index).DataName.Equals(key) Then
                Me.FloorList.RemoveAt(index)
                Exit For
            End If
        Next
    End Sub
    Public Sub RemoveCrude(ByVal index As Integer)
        Me.CrudeList.RemoveAt(index)
    End Sub
    Public Sub RemoveCrudeByName(ByVal key As String)
        For index As Integer = 0 To Me.CrudeList.Count - 1
            If Me.CrudeList(index).DataName.Equals(key) Then
                Me.CrudeList.RemoveAt(index)
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' The copy shares FloorList, CrudeList and every name list with the original.
    ''' </summary>
    Public Function ShallowCopy() As Project
        Return CType(Me.MemberwiseClone(), Project)
    End Function
    ''' <summary>
    ''' Floor and crude collections are replaced with copies, so edits to them do not reach the
    ''' original. The name lists and flag lists stay shared.
    ''' </summary>
    Public Function DeepCopy() As Project
        Dim other As Project = CType(Me.MemberwiseClone(), Project)
        other.FloorList = Me.FloorList.DeepCopy()
        other.CrudeList = Me.CrudeList.DeepCopy()
        Return other
    End Function

    ''' <summary>
    ''' Refreshes only the version and update stamps; the create stamps stay as set by the
    ''' constructor or the loaded file.
    ''' </summary>
    Public Sub SetUpdateInfo()
        Dim asm As Assembly = Assembly.GetExecutingAssembly()
        Me.Version = asm.GetName().Version.ToString()
        Me.UpdateDate = DateTime.Now.ToString("yyyy/MM/dd")
        Me.UpdateTime = DateTime.Now.ToString("HH:mm:ss")
    End Sub
End Class

Public Class FloorCollection
    Inherits System.Collections.ObjectModel.Collection(Of Floor)

    ''' <summary>
    ''' MemberwiseClone of a Collection shares its inner list, so adding to the copy also changes
    ''' the original.
    ''' </summary>
    Public Function ShallowCopy() As FloorCollection
        Return CType(MyBase.MemberwiseClone(), FloorCollection)
    End Function
    ''' <summary>
    ''' Builds a new collection and copies each floor in index order, so the copy keeps the same
    ''' order.
    ''' </summary>
    Public Function DeepCopy() As FloorCollection
        Dim other As New FloorCollection
        For index As Integer = 0 To MyBase.Count - 1
            other.Add(MyBase.Item(index).DeepCopy())
        Next
        Return other
    End Function
End Class

Public Class Floor
    Public DataOrder As String
    Public DataName As String
    Public PathCheck As Boolean
    Public PathValue As String
    Public HeightValue As Integer
    Public LevelValue As Integer

    Public Sub New()
        Me.DataOrder = String.Empty
        Me.DataName = String.Empty
        Me.PathCheck = False
        Me.PathValue = String.Empty
        Me.HeightValue = 0
        Me.LevelValue = 0
    End Sub
    Public Sub New(ByVal order As String, ByVal name As String)
        Me.New()
        Me.DataOrder = order
        Me.DataName = name
    End Sub

    Public Function ShallowCopy() As Floor
        Return CType(MyBase.MemberwiseClone(), Floor)
    End Function
    ''' <summary>
    ''' A member-wise clone is enough because every field is a string or a value type.
    ''' </summary>
    Public Function DeepCopy() As Floor
        Return CType(MyBase.MemberwiseClone(), Floor)
    End Function
End Class


Public Class CrudeCollection
    Inherits System.Collections.ObjectModel.Collection(Of Crude)

    Public Function ShallowCopy() As CrudeCollection
        Return CType(MyBase.MemberwiseClone(), CrudeCollection)
    End Function
    ''' <summary>
    ''' Same per-item approach as FloorCollection.DeepCopy; the copy keeps the original order.
    ''' </summary>
    Public Function DeepCopy() As CrudeCollection
        Dim other As New CrudeCollection
        For index As Integer = 0 To MyBase.Count - 1
            other.Add(MyBase.Item(index).DeepCopy)
        Next
        Return other
    End Function
End Class


Public Class Crude
    Public DataName As String
    Public PathCheck As Boolean
    Public PathValue As String

    Public Sub New()
        Me.DataName = String.Empty
        Me.PathCheck = False
        Me.PathValue = String.Empty
    End Sub
    Public Sub New(ByVal name As String)
        Me.New()
        Me.DataName = name
    End Sub

    Public Function ShallowCopy() As Crude
        Return CType(MyBase.MemberwiseClone(), Crude)
    End Function
    ''' <summary>
    ''' A member-wise clone is enough because every field is a string or a value type.
    ''' </summary>
    Public Function DeepCopy() As Crude
        Return CType(MyBase.MemberwiseClone(), Crude)
    End Function
End Class
