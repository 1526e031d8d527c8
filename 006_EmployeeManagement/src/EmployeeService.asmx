<%@ WebService Class="EmployeeManagement.EmployeeService" %>
