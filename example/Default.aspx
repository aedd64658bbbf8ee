<%@ Page Inherits="Example.DefaultPage" %>
