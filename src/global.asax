<%@ Application Inherits="vbSatelliteSnippet.Global" %>
