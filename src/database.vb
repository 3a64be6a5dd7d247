Imports System.Configuration

''' <summary>
''' Místní databáze měření (tabulka volumetrie, src/volumetrie.sql).
''' </summary>
Public Module database
    Public ReadOnly ConnString As String = ConfigurationManager.ConnectionStrings("volumetrie").ConnectionString
End Module
