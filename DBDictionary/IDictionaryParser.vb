' Declares the conversions a dictionary parser provides for a .NET type.
Imports System.Data.OleDb

Public Interface IDictionaryParser
    Function getSQLType(ByVal typ As Type) As String
    Function getOleDBType(ByVal typ As Type) as OleDbType
    Function getSQLDelimiter(ByVal typ As Type) As String
End Interface
