' The page through the real host (nginx, fastcgi, src/), whose Web.config points at the stand-in.
Public Class PageTests

    Friend Shared Sub Pay(ByVal merchant As String, ByVal refNum As String, ByVal amount As Double, Optional ByVal resNum As String = "")
        Using client As New WebClient()
            client.UploadValues("http://localhost:8081/pay", New Specialized.NameValueCollection From {{"M", merchant}, {"R", refNum}, {"A", amount.ToString(Globalization.CultureInfo.InvariantCulture)}, {"resNum", resNum}})
        End Using
    End Sub

    Private Shared Function Page(ByVal query As String) As String
        Using client As New WebClient With {.Encoding = Text.Encoding.UTF8}
            Return client.DownloadString("http://localhost:8080/CheckStatusAfterPay.aspx?" & query)
        End Using
    End Function

    <Fact>
    Public Sub MissingReferenceNumberAnswersCodeZero()
        Dim html As String = Page("M=1001")
        Assert.Contains("<RetCod>0</RetCod>", html)
        Assert.Contains("<RetPayam></RetPayam>", html)
    End Sub

    <Fact>
    Public Sub PaidReferenceShowsAmountAndUnknownShowsNoSuchTransaction()
        Pay("1001", "ref-1", 12500)
        Dim html As String = Page("M=1001&R=ref-1")
        Assert.Contains("<RetCod>12500</RetCod>", html)
        Assert.Contains("<RetPayam></RetPayam>", html)

        html = Page("M=1001&R=unknown-ref")
        ' Find matches nothing here, so Verify answers -14.
        Assert.Contains("<RetCod>-14</RetCod>", html)
        Assert.Contains("<RetPayam>چنين تراکنشي تعريف نشده است</RetPayam>", html)
    End Sub

End Class
