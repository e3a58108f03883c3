Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports System.Data.OleDb.OleDbException
Imports System.Data.SqlClient
Imports math = System.Math
Imports Microsoft.Win32

Partial Public Class FormSetup
	Inherits System.Windows.Forms.Form
End Class
