<%@ WebService Language="VB" Class="UpdateServer.UpdateDienst, UpdateServer" %>
