' The SOAP client as a caller uses it, with its Url set to the stand-in in stubs/.
Public Class ReferencePaymentTests

    Private Shared Function Client() As ReferencePayment
        Return New ReferencePayment With {.Url = "http://localhost:8081/ref-payment/ws/ReferencePayment"}
    End Function

    <Fact>
    Public Sub VerifyFormsTwoToFourAnswerTheAmountOrNoSuchTransaction()
        PageTests.Pay("2001", "verify-ref", 3400)
        Dim service As ReferencePayment = Client()
        Assert.Equal(3400.0, service.verifyTransaction("verify-ref", "2001"))
        Assert.Equal("3400", service.verifyTransaction2("verify-ref", "2001", "a", "b"))
        Assert.Equal("3400", service.verifyTransaction3("verify-ref", "2001", "a", "b", "c", "d"))
        Assert.Equal("3400", service.verifyTransaction4("verify-ref", "2001", "a", "b", "c", "d", "e", "f"))
        ' A payment is found only when both reference and merchant match, so the wrong merchant
        ' also gives -14.
        Assert.Equal("-14", service.verifyTransaction2("verify-ref", "2002", "a", "b"))
        Assert.Equal("-14", service.verifyTransaction4("other-ref", "2001", "a", "b", "c", "d", "e", "f"))
        Assert.StartsWith("https://", New ReferencePayment().Url)
    End Sub

    <Fact>
    Public Sub ReversalTakesPartsUntilNothingIsLeft()
        PageTests.Pay("3001", "reverse-ref", 1000)
        Dim service As ReferencePayment = Client()
        ' Trace from 1000 paid: 400 leaves 600 and answers 1; 700 is more than 600, so -13; -1 is
        ' negative, so -12; 600 leaves 0 and answers 1; after that any amount gives -6.
        Assert.Equal(1, service.reverseTransaction("reverse-ref", "3001", "pw", 400))
        Assert.Equal(-13, service.reverseTransaction("reverse-ref", "3001", "pw", 700))
        Assert.Equal(-12, service.reverseTransaction("reverse-ref", "3001", "pw", -1))
        Dim result As ReverseResult = service.reverseTransResult("reverse-ref", "3001", "pw", 600)
        Assert.Equal("reverse-ref", result.refNum)
        Assert.Equal(1, result.resultCode)
        Assert.Equal(-6, service.reverseTransResult("reverse-ref", "3001", "pw", 1).resultCode)
        ' An unknown reference is checked before the amount, so it answers -14.
        Assert.Equal(-14, service.reverseTransaction("no-such-ref", "3001", "pw", 1))
    End Sub

    <Fact>
    Public Sub ViewTransactionKeepsWhatTheFilterMatches()
        PageTests.Pay("4001", "view-ref-1", 500, "res-1")
        PageTests.Pay("4001", "view-ref-2", 9000, "res-2")
        ' The amount range applies because maxAmount is above zero: 500 lies between 100 and 1000,
        ' and 9000 does not.
        Dim result As TransResult = Client().viewTransaction("4001", "pw", New FilterBean With {.minAmount = 100, .maxAmount = 1000})
        Assert.Equal(0, result.resultCode)
        Dim bean As TransBean = Assert.Single(result.transBean)
        Assert.Equal("view-ref-1", bean.refNum)
        Assert.Equal("res-1", bean.resNum)
        Assert.Equal(500.0, bean.amount)

        result = Client().viewTransaction("4001", "pw", New FilterBean With {.resNum = "res-2"})
        Assert.Equal("view-ref-2", Assert.Single(result.transBean).refNum)
    End Sub

    <Fact>
    Public Async Function AsyncCallRaisesCompletedWithResultOrError() As Task
        PageTests.Pay("5001", "async-ref", 750)
        Dim service As ReferencePayment = Client()
        ' The Completed event is turned into an awaitable task, and TrySetResult keeps a second
        ' raise from throwing.
        Dim completed As New TaskCompletionSource(Of verifyTransactionCompletedEventArgs)
        AddHandler service.verifyTransactionCompleted, Sub(sender, e) completed.TrySetResult(e)
        service.verifyTransactionAsync("async-ref", "5001")
        Assert.Equal(750.0, (Await completed.Task).Result)

        ' An endpoint that is not the service: Completed brings the Error, and Result throws it.
        Dim failing As ReferencePayment = Client()
        failing.Url = "http://localhost:8081/no-such-service"
        Dim failed As New TaskCompletionSource(Of verifyTransactionCompletedEventArgs)
        AddHandler failing.verifyTransactionCompleted, Sub(sender, e) failed.TrySetResult(e)
        failing.verifyTransactionAsync("async-ref", "5001")
        Dim args As verifyTransactionCompletedEventArgs = Await failed.Task
        Assert.NotNull(args.Error)
        Assert.Throws(Of Reflection.TargetInvocationException)(Function() args.Result)
    End Function

End Class
