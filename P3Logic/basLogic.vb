' Holds shared module-level values; every database call in clsoccupant reads ConnectionString.
Option Strict Off
Option Explicit On 

Imports P3DataLib

Public Module basLogic

    Public ConnectionString As String

    Public keys_to_addresses As String

    Public gcUser As String

    Public m_sTitle As String

End Module
