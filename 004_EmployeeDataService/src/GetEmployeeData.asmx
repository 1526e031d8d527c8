<%@ WebService Class="EmployeeDataService.Employee" %>
