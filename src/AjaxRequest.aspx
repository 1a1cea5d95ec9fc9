<%@ Page Language="vb" AutoEventWireup="false" Inherits="AjaxRequest" CodeFile="AjaxRequest.aspx.vb" %>
