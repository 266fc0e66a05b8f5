<%@ Application Language="C#" Inherits="slnWAEntityModify.Global" %>
