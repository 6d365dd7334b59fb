' Declares one program-wide SqlConnection, created without a connection string, shared through
' this module.
Option Strict Off
Option Explicit On

Module MPTS

    'グローバル変数　＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊
    '***********************************************************************************
    '***********************************************************************************
    Public _SqlCon As New SqlClient.SqlConnection

End Module
