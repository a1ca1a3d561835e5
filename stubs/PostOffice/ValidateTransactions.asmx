<%@ WebService Class="PostOffice.ValidateTransactions" %>
