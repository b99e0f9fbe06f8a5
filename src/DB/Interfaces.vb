Option Explicit On
Imports System
Imports System.Data
Imports System.Data.Sql
Imports System.Data.SqlClient

Namespace DB
Public Interface ICommonDBAccess
    ''' <summary>
    ''' Write operations report their outcome as a Boolean, while the reads return a DataTable.
    ''' </summary>
    Function Insert() As Boolean
    Function Update() As Boolean
    Function Delete() As Boolean
    Function SelectOne() As DataTable
    Function SelectAll() As DataTable
End Interface

Public Enum LLBLError
''' <summary>
''' AllOk (0) is this enum's only member.
''' </summary>
AllOk = 0
End Enum
End Namespace
