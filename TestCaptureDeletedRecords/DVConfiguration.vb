' Loads the connection string and table, text, delete-schema and primary-key settings from the
' application config whenever an instance is created.
Imports System.Configuration


Public Class DVConfiguration

    ''' <summary>
    ''' A missing "ConnStr" entry makes construction throw, while missing AppSettings keys below
    ''' just yield Nothing.
    ''' </summary>
    Friend myConnString As String = ConfigurationManager.ConnectionStrings("ConnStr").ConnectionString
    Friend mainTableName As String = ConfigurationManager.AppSettings("MainTableName")
    Friend mainText As String = ConfigurationManager.AppSettings("MainText")
    Friend mainDelSchemaName As String = ConfigurationManager.AppSettings("DelSchemaName")
    Friend mainPrimaryKey As String = ConfigurationManager.AppSettings("PrimaryKey")

End Class
