<%@ WebService Language="VB" Class="SoilMateService" %>
