<%-- Stand-in for the HRD web service; its class is built into ../bin by wsSalsummary.vbproj. --%>
<%@ WebService Language="VB" Class="wsSalsummary" %>
