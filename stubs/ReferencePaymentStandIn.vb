' A stand-in for the bank's reference-payment SOAP service, and not that service: it lets the page
' and the client run on this machine. It listens on localhost:8081 and holds payments in memory,
' none at start. Only a POST to /pay with M (merchant code), R (reference number), A (amount) and an
' optional resNum records one; it stands for the customer paying at the bank's page. SOAP 1.1
' RPC/encoded posts to /ref-payment/ws/ReferencePayment (namespace urn:Foo) are answered from them.
Module ReferencePaymentStandIn

    Private Class Payment
        Public Merchant As String
        Public RefNum As String
        Public ResNum As String
        Public Amount As Double
        ' What is left to reverse of Amount.
        Public Left As Double
    End Class

    Private ReadOnly payments As New List(Of Payment)

    Private ReadOnly Soap As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"

    ' resultDesc of reverseTransResult for each of its codes.
    Private ReadOnly reverseDescriptions As New Dictionary(Of Integer, String) From {
        {1, "reversed"}, {-6, "already reversed in full"}, {-12, "negative amount"},
        {-13, "amount is more than is left to reverse"}, {-14, "no such transaction"}}

    Sub Main()
        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://localhost:8081/")
        listener.Start()
        Do
            Dim context As HttpListenerContext = listener.GetContext()
            Dim reply As String
            Try
                Dim body As String = New IO.StreamReader(context.Request.InputStream).ReadToEnd()
                Select Case context.Request.Url.AbsolutePath
                    Case "/pay"
                        reply = Pay(Web.HttpUtility.ParseQueryString(body))
                    Case "/ref-payment/ws/ReferencePayment"
                        reply = Answer(XDocument.Parse(body))
                        context.Response.ContentType = "text/xml; charset=utf-8"
                    Case Else
                        context.Response.StatusCode = 404
                        reply = "not found"
                End Select
            Catch ex As Exception
                context.Response.StatusCode = 500
                reply = ex.Message
            End Try
            Dim bytes() As Byte = Text.Encoding.UTF8.GetBytes(reply)
            context.Response.OutputStream.Write(bytes, 0, bytes.Length)
            context.Response.Close()
        Loop
    End Sub

    Private Function Pay(ByVal form As Specialized.NameValueCollection) As String
        Dim amount As Double = Double.Parse(form("A"), CultureInfo.InvariantCulture)
        payments.Add(New Payment With {.Merchant = form("M"), .RefNum = form("R"), .ResNum = form("resNum"), .Amount = amount, .Left = amount})
        Return "paid"
    End Function

    Private Function Find(ByVal refNum As String, ByVal merchant As String) As Payment
        Return payments.FirstOrDefault(Function(p) p.RefNum = refNum AndAlso p.Merchant = merchant)
    End Function

    ' The amount of the payment, or -14 when there is none.
    Private Function Verify(ByVal refNum As String, ByVal merchant As String) As Double
        Dim payment As Payment = Find(refNum, merchant)
        Return If(payment Is Nothing, -14, payment.Amount)
    End Function

    Private Function Reverse(ByVal refNum As String, ByVal merchant As String, ByVal amount As Double) As Integer
        Dim payment As Payment = Find(refNum, merchant)
        If payment Is Nothing Then Return -14
        If amount < 0 Then Return -12
        If payment.Left = 0 Then Return -6
        If amount > payment.Left Then Return -13
        payment.Left -= amount
        Return 1
    End Function

    ' One element of a SOAP-encoded answer, its value escaped.
    Private Function Typed(ByVal name As String, ByVal type As String, ByVal value As Object) As String
        Return String.Format("<{0} xsi:type=""{1}"">{2}</{0}>", name, type, Security.SecurityElement.Escape(Convert.ToString(value, CultureInfo.InvariantCulture)))
    End Function

    ' The operation is the first element in the Body, its arguments that element's children in order.
    Private Function Answer(ByVal request As XDocument) As String
        Dim body As XElement = request.Root.Element(Soap + "Body")
        Dim operation As XElement = body.Elements().First()
        Dim args() As String = operation.Elements().Select(Function(e) e.Value).ToArray()
        Dim result As String
        Select Case operation.Name.LocalName
            Case "verifyTransaction"
                result = Typed("result", "xsd:double", Verify(args(0), args(1)))
            Case "verifyTransaction2", "verifyTransaction3", "verifyTransaction4"
                result = Typed("result", "xsd:string", Verify(args(0), args(1)))
            Case "reverseTransaction"
                result = Typed("result", "xsd:int", Reverse(args(0), args(1), Double.Parse(args(3), CultureInfo.InvariantCulture)))
            Case "reverseTransResult"
                Dim code As Integer = Reverse(args(0), args(1), Double.Parse(args(3), CultureInfo.InvariantCulture))
                result = "<result xsi:type=""ns0:ReverseResult"">" & Typed("refNum", "xsd:string", args(0)) &
                    Typed("resultCode", "xsd:int", code) & Typed("resultDesc", "xsd:string", reverseDescriptions(code)) & "</result>"
            Case "viewTransaction"
                result = View(args(0), body, operation.Elements().ElementAt(2))
            Case Else
                Throw New InvalidOperationException("unknown operation " & operation.Name.LocalName)
        End Select
        Return "<?xml version=""1.0"" encoding=""utf-8""?>" &
            "<soap:Envelope xmlns:soap=""http://schemas.xmlsoap.org/soap/envelope/"" xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"" " &
            "xmlns:xsd=""http://www.w3.org/2001/XMLSchema"" xmlns:soapenc=""http://schemas.xmlsoap.org/soap/encoding/"" xmlns:ns0=""urn:Foo"">" &
            "<soap:Body soap:encodingStyle=""http://schemas.xmlsoap.org/soap/encoding/"">" &
            "<ns0:" & operation.Name.LocalName & "Response>" & result & "</ns0:" & operation.Name.LocalName & "Response></soap:Body></soap:Envelope>"
    End Function

    ' The merchant's payments that the FilterBean keeps, as a TransResult. The bean may stand
    ' elsewhere in the Body as a multi-reference element that the argument points at with href.
    Private Function View(ByVal merchant As String, ByVal body As XElement, ByVal filter As XElement) As String
        Dim href As XAttribute = filter.Attribute("href")
        If href IsNot Nothing Then
            filter = body.Elements().First(Function(e) CStr(e.Attribute("id")) = href.Value.TrimStart("#"c))
        End If
        Dim field = Function(name As String) As String
                        Dim member As XElement = filter.Elements().FirstOrDefault(Function(e) e.Name.LocalName = name)
                        Return If(member Is Nothing, "", member.Value)
                    End Function
        Dim refNum As String = field("refNum"), resNum As String = field("resNum")
        Dim minAmount As Double = Double.Parse(field("minAmount"), CultureInfo.InvariantCulture)
        Dim maxAmount As Double = Double.Parse(field("maxAmount"), CultureInfo.InvariantCulture)
        Dim kept As List(Of Payment) = payments.Where(Function(p) p.Merchant = merchant AndAlso
            (refNum = "" OrElse p.RefNum = refNum) AndAlso (resNum = "" OrElse p.ResNum = resNum) AndAlso
            (maxAmount <= 0 OrElse (p.Amount >= minAmount AndAlso p.Amount <= maxAmount))).ToList()
        Dim beans As String = String.Concat(kept.Select(Function(p) "<item xsi:type=""ns0:TransBean"">" &
            Typed("amount", "xsd:double", p.Amount) & Typed("refNum", "xsd:string", p.RefNum) & Typed("resNum", "xsd:string", p.ResNum) & "</item>"))
        Return "<result xsi:type=""ns0:TransResult"">" & Typed("resultCode", "xsd:int", 0) & Typed("resultDesc", "xsd:string", "") &
            "<transBean xsi:type=""soapenc:Array"" soapenc:arrayType=""ns0:TransBean[" & kept.Count & "]"">" & beans & "</transBean></result>"
    End Function

End Module
