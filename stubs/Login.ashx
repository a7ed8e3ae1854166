<%@ WebHandler Language="VB" Class="Stubs.Login" %>
