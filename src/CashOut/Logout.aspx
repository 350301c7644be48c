<%@ Page Language="vb" AutoEventWireup="false" Inherits="CashOut_Logout" %>
