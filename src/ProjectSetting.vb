''' <summary>
''' Holds print layout defaults and where the external Pfe program lives, with a slot for each
''' version that falls back to one default path. The constructor stamps the assembly version and
''' update time, then fills defaults and leaves the version slots empty until callers assign them.
''' The installation checks do not read these paths; they search the Windows shell folder of
''' installed items by name.
''' </summary>
Public Class ProjectSetting
    Public Version As String
    Public UpdateDate As String
    Public UpdateTime As String
    Public PaperName As String
    Public LandScape As Boolean
    Public FontNameTitle As String
    Public FontNameField As String
    Public FontSizeTitle As Integer
    Public FontSizeField As Integer
    Public PfeExePath As String
    Public PfeExePath10 As String
    Public PfeExePath11 As String
    Public PfeExePath12 As String
    Public PfeDataDir As String

    Public Sub New()
        SetUpdateInfo()
        PaperName = "A4"
        LandScape = True
        FontNameTitle = "ＭＳ 明朝"
        FontNameField = "ＭＳ 明朝"
        FontSizeTitle = 14
        FontSizeField = 10
        PfeExePath = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86) & "\Evdera\Pfe12\Pw12.exe"
        PfeDataDir = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\PfeData"
        PfeExePath10 = ""
        PfeExePath11 = ""
        PfeExePath12 = ""
    End Sub

    Public Sub SetUpdateInfo()
        Dim appAssembly As System.Reflection.Assembly
        appAssembly = System.Reflection.Assembly.GetExecutingAssembly()
        Version = appAssembly.GetName().Version.ToString()
        ' In custom formats "/" and ":" are replaced by the current culture's date and time
        ' separators, so the stored text can differ between machines.
        UpdateDate = Date.Now.ToString("yyyy/MM/dd")
        UpdateTime = Date.Now.ToString("HH:mm:ss")
    End Sub

    ''' <summary>
    ''' Looks up an exact version: 10, 11 or 12 return that slot even when it is empty, and any
    ''' other value, including the default 0, returns PfeExePath.
    ''' </summary>
    Public Function GetPfeVerExePath(Optional ByVal nVer As Integer = 0) As String
        Select Case nVer
            Case 10
                Return PfeExePath10
            Case 11
                Return PfeExePath11
            Case 12
                Return PfeExePath12
        End Select
        Return PfeExePath
    End Function

    ''' <summary>
    ''' Returns the first non-empty slot at or above the requested version. For example, nVer 11
    ''' with PfeExePath11 empty and PfeExePath12 set gives PfeExePath12, and nVer 0 checks 10, 11
    ''' and 12 in turn before falling back to PfeExePath.
    ''' </summary>
    Public Function GetPfeExePath(Optional ByVal nVer As Integer = 0) As String
        If nVer <= 10 AndAlso PfeExePath10 <> "" Then
            Return PfeExePath10
        ElseIf nVer <= 11 AndAlso PfeExePath11 <> "" Then
            Return PfeExePath11
        ElseIf nVer <= 12 AndAlso PfeExePath12 <> "" Then
            Return PfeExePath12
        Else
            Return PfeExePath
        End If
    End Function

    Public Function IsPfeInstalled(Optional ByVal nVer As Integer = 0) As Boolean

        Select Case nVer
            Case 10
                Return (Not String.IsNullOrEmpty(Me.IsInstalledApplication("ひらいだしくん10")))
            Case 11
                Return (Not String.IsNullOrEmpty(Me.IsInstalledApplication("ひらいだしくん11")))
            Case 12
                Return (Not String.IsNullOrEmpty(Me.IsInstalledApplication("ひらいだしくん12")))
        End Select

        ' Any version other than 10, 11 or 12, including the default 0, reports not installed.
        Return False
    End Function

    ''' <summary>
    ''' Walks the items of the shell folder named by the CLSID through late-bound Shell.Application.
    ''' It returns the name of the first item whose lowercased name contains the lowercased AppName,
    ''' or an empty string if none does. InStr gives a 1-based position, so any hit is nonzero and
    ''' counts as true.
    ''' </summary>
    Public Function IsInstalledApplication(ByVal AppName) As String
        Dim ret, item
        ret = ""
        'Shell32.Shellﾉｰﾄﾞのﾊﾝﾄﾞﾙを取得
        With CreateObject("Shell.Application")
            With .Namespace( _
                    "shell:::{7b81be6a-ce2b-4676-a29e-eb907a5126c5}")
                'Shell32.FolderItemsﾉｰﾄﾞを列挙
                For Each item In .Items
                    'shell:::{7b81be6a-ce2b-4676-a29e-eb907a5126c5}の直下に
                    '表示されるのは、「ShellFolderItemのNameプロパティ値」=
                    'アプリケーション名ではない
                    If InStr(LCase(item.Name), LCase(AppName)) Then
                        'アプリケーションが存在する
                        ret = item.Name
                        Exit For
                    End If
                Next
            End With
        End With
        IsInstalledApplication = ret
    End Function

End Class
