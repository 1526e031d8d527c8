<%@ WebService Class="RunFromWeb.IssueVisionService, RunFromWeb" %>
