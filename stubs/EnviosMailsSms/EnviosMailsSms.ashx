<%@ WebHandler Language="VB" Class="EnviosMailsSms.EnviosMailsSms" %>
