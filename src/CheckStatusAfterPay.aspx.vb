' Verifies a payment reference through a ReferencePayment service and writes the numeric outcome
' and a matching Persian message as an HTML fragment. Page_Load reads M and R from the query
' string and calls verifyTransaction only when both are present. It then maps codes -1 to -18 to
' text and wraps the two values in RetCod and RetPayam tags.
Imports System
Imports System.Web

Partial Public Class CheckStatusAfterPay
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim merchid As String = Request.QueryString("M")
        Dim refnumValIn As String = Request.QueryString("R")

        ' Stays at its default of 0 when either parameter is missing, so the page then writes 0
        ' with an empty message.
        Dim result As Double

        ' Len returns 0 for a missing query value, so absent and empty parameters are both
        ' skipped.
        If (Len(merchid) > 0 And Len(refnumValIn) > 0) Then
            Dim moRenvolio As New renvolio.ReferencePayment()
            ' The reference is passed first and the M value second.
            result = moRenvolio.verifyTransaction(refnumValIn, merchid)
        End If


        Dim txt As String
        Response.Write("<font face=tahoma size=2 dir=rtl>كدخطا:</font> <RetCod>" & result & "</RetCod>")
        ' Only the listed codes get text. Any other value, such as 0 or a positive result, leaves
        ' txt empty, but the RetPayam tags are still written.
        Select Case (result)
            Case -1
                txt = "خطاي داخلي شبکه مالي"
            Case -2
                txt = "سپرده‌ها برابر نيستند"
            Case -3
                txt = "ورودي‌ها حاوي کارکترهاي غيرمجاز مي‌باشند"
            Case -4
                txt = "کلمه عبور يا کد فروشنده اشتباه است"
            Case -5
                txt = "اتصال به ديتابيس انجام نشد"
            Case -6
                txt = "سند قبلا برگشت کامل يافته است"
            Case -7
                txt = "رسيد ديجيتالي تهي است"
            Case -8
                txt = "طول ورودي‌ها بيشتر از حد مجاز است"
            Case -9
                txt = "وجود کارکترهاي غيرمجاز در مبلغ برگشتي"
            Case -10
                txt = "رسيد ديجيتالي حاوي کارکترهاي غيرمجاز است"
            Case -11
                txt = "طول ورودي‌ها کمتر از حد مجاز است"
            Case -12
                txt = "مبلغ برگشتي منفي است"
            Case -13
                txt = "مبلغ برگشتي براي برگشت جزئي بيش از مبلغ برگشت نخورده‌ي رسيد ديجيتالي است"
            Case -14
                txt = "چنين تراکنشي تعريف نشده است"
            Case -15
                txt = "مبلغ برگشتي به صورت اعشاري داده شده است"
            Case -16
                txt = "خطاي داخلي سيستم"
            Case -17
                txt = "برگشت زدن جزيي تراکنشي که با کارت بانکي غير از بانک سامان انجام پذيرفته است"
            Case -18
                txt = "نشاني آي‌پي فروشنده نامعتبر است"
            Case Else
                txt = ""
        End Select
        Response.Write("<br><font color=red face=tahoma size=2 dir=rtl><RetPayam>" & txt & "</RetPayam></font>")

    End Sub
End Class
