<%@ WebService Class="PayrollService.wsSalary, PayrollService" %>
