<%@ WebService Language="VB" Class="SoilMate.LabService.Barcodes" %>
