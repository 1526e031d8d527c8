<%@ WebService Class="CodeDownloadWeb.IssueVisionService" %>
