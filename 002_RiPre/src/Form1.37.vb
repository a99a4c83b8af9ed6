Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Data.SQLite

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

End Class
