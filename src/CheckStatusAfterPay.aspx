<%@ Page AutoEventWireup="false" Inherits="renvolio.CheckStatusAfterPay" %>
