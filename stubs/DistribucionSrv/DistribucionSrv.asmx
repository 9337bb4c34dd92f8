<%@ WebService Language="VB" Class="DistribucionSrv.DistribucionSrv" %>
