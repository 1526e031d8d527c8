<%@ Application Inherits="EmployeeManagement.Global" %>
