Option Explicit On
Option Strict On

Imports System
Imports System.Data
Imports System.Data.SqlClient

''' <summary>
''' Holds the one connection that the record classes share through Globals.conn.
''' </summary>
Public Class clsConnectionProvider
	Implements IDisposable

	Private m_scoDBConnection As New SqlConnection

	Public Property sConnectionString() As String
		Get
			Return m_scoDBConnection.ConnectionString
		End Get
		Set(ByVal Value As String)
			m_scoDBConnection.ConnectionString = Value
		End Set
	End Property

	Public ReadOnly Property scoDBConnection() As SqlConnection
		Get
			Return m_scoDBConnection
		End Get
	End Property

	''' <summary>
	''' No caller begins a transaction, so none is ever pending.
	''' </summary>
	Public ReadOnly Property bIsTransactionPending() As Boolean
		Get
			Return False
		End Get
	End Property

	Public ReadOnly Property stCurrentTransaction() As SqlTransaction
		Get
			Return Nothing
		End Get
	End Property

	''' <summary>
	''' Opens the shared connection unless it is open already.
	''' </summary>
	Public Function OpenConnection() As Boolean
		If m_scoDBConnection.State = ConnectionState.Closed Then
			m_scoDBConnection.Open()
		End If
		Return True
	End Function

	''' <summary>
	''' Closes the shared connection. No caller begins a transaction, so there is none to commit or
	''' roll back.
	''' </summary>
	Public Function CloseConnection(ByVal bCommitPendingTransaction As Boolean) As Boolean
		m_scoDBConnection.Close()
		Return True
	End Function

	Public Sub Dispose() Implements IDisposable.Dispose
		m_scoDBConnection.Dispose()
	End Sub

End Class
