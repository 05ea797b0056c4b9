''' <summary>
''' The controls' texts by number, read from the string table of the current language
''' ("English.txt" beside this assembly, one "Number=Text" a line). "%1", "%2" ... in a text
''' stand for the arguments.
''' </summary>
Public Class clsLanguage
    Public Shared Property CurrentLanguage As String = "English"

    Private Shared Table As Dictionary(Of Integer, String)
    Private Shared TableLanguage As String

    Private Shared Sub LoadTable()
        Dim Folder As String = Path.GetDirectoryName(GetType(clsLanguage).Assembly.Location)
        Dim FileName As String = Path.Combine(Folder, CurrentLanguage & ".txt")
        If Not File.Exists(FileName) Then FileName = Path.Combine(Folder, "English.txt")
        Table = New Dictionary(Of Integer, String)
        For Each Line As String In File.ReadAllLines(FileName)
            Dim Separator As Integer = Line.IndexOf("="c)
            If Separator > 0 Then Table(CInt(Line.Substring(0, Separator))) = Line.Substring(Separator + 1)
        Next
        TableLanguage = CurrentLanguage
    End Sub

    ''' <summary>
    ''' The text numbered Number in the current language with the arguments in their places, or
    ''' "" when the table has no such number.
    ''' </summary>
    Public Shared Function langStr(ByVal Number As Integer, ByVal ParamArray Args() As Object) As String
        If Table Is Nothing OrElse TableLanguage <> CurrentLanguage Then LoadTable()
        Dim Text As String = ""
        If Not Table.TryGetValue(Number, Text) Then Return ""
        For i As Integer = Args.Length To 1 Step -1
            Text = Text.Replace("%" & i, CStr(Args(i - 1)))
        Next
        Return Text
    End Function
End Class
