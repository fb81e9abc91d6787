' Stand-in for the formwork estimating program (Pw10.exe, Pw11.exe, Pw12.exe) and its 3D viewer
' (PWVIEW.exe), which this machine lacks. It is installed under those names and does only what
' PrjMng's detail window needs of them:
'   PwNN /m /l:N /h:H /n:"name" "X.PXA"   writes X.PXA (UTF-16: the name, then this version's
'                                         mark) and empty X.PXAB, X.PXAS and a blank X.jpg, each
'                                         only when missing, then exits.
'   PwNN /c ... /p:"T.PXA" "S.PXA"        writes T.PXA and the companions that S has, from S.
'   PwNN                                  exits.
'   PWVIEW /m "file.xml"                  prints the project of the list file and each floor and
'                                         crude item with its data file.
Imports System.Collections.Generic
Imports System.Drawing
Imports System.IO
Imports System.Linq
Imports System.Xml.Linq

Module Pw

    Private ReadOnly Companions As String() = {".PXA", ".PXAB", ".PXAS", ".jpg"}

    Function Main(ByVal args As String()) As Integer
        Dim program As String = Path.GetFileNameWithoutExtension(Reflection.Assembly.GetEntryAssembly().Location)
        Dim options As New Dictionary(Of String, String)
        Dim files As New List(Of String)
        For Each arg As String In args
            ' An option is a slash and one letter, such as /m or /n:"name"; a file path may
            ' start with a slash too.
            If System.Text.RegularExpressions.Regex.IsMatch(arg, "^/[a-zA-Z](:|$)") Then
                Dim parts As String() = arg.Substring(1).Split(New Char() {":"c}, 2)
                options(parts(0).ToLowerInvariant()) = If(parts.Length > 1, parts(1), "")
            Else
                files.Add(arg)
            End If
        Next
        If files.Count = 0 Then Return 0
        If program.Equals("PWVIEW", StringComparison.OrdinalIgnoreCase) Then
            View(files(0))
        ElseIf options.ContainsKey("c") Then
            Copy(files(0), options("p"))
        ElseIf options.ContainsKey("m") Then
            Create(files(0), If(options.ContainsKey("n"), options("n"), ""), program)
        End If
        Return 0
    End Function

    Private Function BaseName(ByVal dataFile As String) As String
        Return Path.Combine(Path.GetDirectoryName(dataFile), Path.GetFileNameWithoutExtension(dataFile))
    End Function

    Private Sub Create(ByVal dataFile As String, ByVal name As String, ByVal program As String)
        Dim target As String = BaseName(dataFile)
        ' Pw10 marks its data &HA0, Pw11 &HB0 and Pw12 &HC0 (ProjectIO._CheckPXAVersion).
        Dim version As Integer
        Integer.TryParse(program.Substring(2), version)
        If Not File.Exists(target & ".PXA") Then
            File.WriteAllText(target & ".PXA", name & vbCrLf & ChrW(&HA0 + (version - 10) * &H10), System.Text.Encoding.Unicode)
        End If
        For Each table As String In {".PXAB", ".PXAS"}
            If Not File.Exists(target & table) Then File.WriteAllText(target & table, "")
        Next
        If Not File.Exists(target & ".jpg") Then
            Using picture As New Bitmap(320, 240)
                Using canvas As Graphics = Graphics.FromImage(picture)
                    canvas.Clear(Color.White)
                End Using
                picture.Save(target & ".jpg", Imaging.ImageFormat.Jpeg)
            End Using
        End If
    End Sub

    Private Sub Copy(ByVal source As String, ByVal target As String)
        For Each extension As String In Companions
            If File.Exists(BaseName(source) & extension) Then
                File.Copy(BaseName(source) & extension, BaseName(target) & extension, True)
            End If
        Next
    End Sub

    Private Sub View(ByVal listFile As String)
        For Each project As XElement In XDocument.Load(listFile).Root.Elements("Project")
            Console.WriteLine(project.Element("ProjectName").Value)
            For Each item As XElement In project.Descendants().Where(Function(e) e.Name = "Floor" OrElse e.Name = "Crude")
                Console.WriteLine(vbTab & item.Element("DataName").Value & vbTab & CStr(item.Element("PathValue")))
            Next
        Next
    End Sub

End Module
