<%@ WebService Language="VB" Class="Dradara.Service" %>
