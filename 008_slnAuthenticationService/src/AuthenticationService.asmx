<%@ WebService Language="C#" Class="slnAuthenticationService.CAuthenticationService" %>
