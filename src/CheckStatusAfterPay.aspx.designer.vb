Option Strict On
Option Explicit On


Partial Public Class CheckStatusAfterPay

End Class
