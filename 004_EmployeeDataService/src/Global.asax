<%@ Application Inherits="EmployeeDataService.Global" %>
