<%@ Application Inherits="FillingDataTables.Global" %>
