''' <summary>
''' Serves a temporary copy of src/ on port 8180 and polls until the hdnTokengenType field shows
''' Department. A postback of the page's __ state fields, with that field changed, must echo the new
''' value. Renaming QMSTokenGenerateType in the copy's Web.config must then empty the field and log
''' Page_Load, the key and the page. The shared client and field prefix serve both the test and
''' WaitForPage.
''' </summary>
Public Class OPTokenCallsTests
    Private ReadOnly _client As New Net.Http.HttpClient
    Private Const _strField As String = "id=""hdnTokengenType"" type=""hidden"" "

    ' Serves a copy of src/ through ./start, so that its Web.config can lose the setting.
    <Fact>
    Public Sub PageShowsKeepsAndLogsTheSetting()
        Dim strRepo As String = AppContext.BaseDirectory & "../../../.."
        Dim strSite As String = Directory.CreateTempSubdirectory().FullName
        FileIO.FileSystem.CopyDirectory(strRepo & "/src", strSite)
        ' Only entries from this run can then match.
        File.Delete(strSite & "/ErrorLog.txt")
        Dim strUrl As String = "http://127.0.0.1:8180/OPTokenCalls.aspx"
        Dim prcStart As Process = Process.Start(strRepo & "/start", {strSite, "8180"})
        Try
            Dim strPage As String = WaitForPage(strUrl, _strField & "value=""Department"" />")
            ' A postback sends the page's hidden fields back, this one changed.
            Dim dicForm = Text.RegularExpressions.Regex.Matches(strPage, "name=""(__\w+)"" id=""\1"" value=""([^""]*)""").ToDictionary(Function(mtField) mtField.Groups(1).Value, Function(mtField) mtField.Groups(2).Value)
            ' The regex only keeps __ fields, so this key is added.
            dicForm("hdnTokengenType") = "Posted"
            Assert.Contains(_strField & "value=""Posted"" />", _client.PostAsync(strUrl, New Net.Http.FormUrlEncodedContent(dicForm)).Result.Content.ReadAsStringAsync().Result)
            File.WriteAllText(strSite & "/Web.config", File.ReadAllText(strSite & "/Web.config").Replace("QMSTokenGenerateType", "Removed"))
            WaitForPage(strUrl, _strField & "/>")
            Assert.Matches("Method : Page_Load .*QMSTokenGenerateType.*/OPTokenCalls.aspx", File.ReadAllText(strSite & "/ErrorLog.txt"))
        Finally
            ' Killing the tree also stops any server the script spawned.
            prcStart.Kill(True)
            Directory.Delete(strSite, True)
        End Try
    End Sub

    ' Asks while the host comes up, or restarts on the changed Web.config.
    Private Function WaitForPage(ByVal strUrl As String, ByVal strField As String) As String
        Dim strPage As String = ""
        ' 120 tries, 500 ms apart: about a minute.
        For intTry As Integer = 1 To 120
            Try
                strPage = _client.GetStringAsync(strUrl).Result
            Catch
            End Try
            ' A failed request keeps the previous text.
            If strPage.Contains(strField) Then Exit For
            Threading.Thread.Sleep(500)
        Next
        Assert.Contains(strField, strPage)
        Return strPage
    End Function
End Class
