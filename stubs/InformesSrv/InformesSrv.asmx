<%@ WebService Language="VB" Class="InformesSrv.InformesSrv" %>
