Option Explicit On
Option Strict On

Imports System
Imports System.Data
Imports System.Data.SqlTypes
Imports System.Data.SqlClient

''' <summary>
''' Base of every table class. A new instance works on a connection of its own, built from
''' Globals.sConnectionString; setting cpMainConnectionProvider switches it to the provider's shared
''' connection, which the caller opens and closes.
''' </summary>
Public MustInherit Class clsDBInteractionBase
	Implements ICommonDBAccess, IDisposable

	Protected m_scoMainConnection As SqlConnection
	Protected m_bMainConnectionIsCreatedLocal As Boolean
	Protected m_cpMainConnectionProvider As clsConnectionProvider
	Protected m_iErrorCode As SqlInt32
	Protected m_iRowsAffected As Integer

	Public Sub New()
		m_scoMainConnection = New SqlConnection(sConnectionString)
		m_bMainConnectionIsCreatedLocal = True
	End Sub

	Public MustOverride Function Insert() As Boolean Implements ICommonDBAccess.Insert
	Public MustOverride Function Update() As Boolean Implements ICommonDBAccess.Update
	Public MustOverride Function Delete() As Boolean Implements ICommonDBAccess.Delete
	Public MustOverride Function SelectOne() As DataTable Implements ICommonDBAccess.SelectOne
	Public MustOverride Function SelectAll() As DataTable Implements ICommonDBAccess.SelectAll

	''' <summary>
	''' Drops the class's own connection and takes the provider's shared one.
	''' </summary>
	Public Property cpMainConnectionProvider() As clsConnectionProvider
		Get
			Return m_cpMainConnectionProvider
		End Get
		Set(ByVal Value As clsConnectionProvider)
			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Dispose()
			End If
			m_cpMainConnectionProvider = Value
			m_scoMainConnection = Value.scoDBConnection
			m_bMainConnectionIsCreatedLocal = False
		End Set
	End Property

	''' <summary>
	''' Closes only a connection of the class's own; the provider's stays with the provider.
	''' </summary>
	Public Sub Dispose() Implements IDisposable.Dispose
		If m_bMainConnectionIsCreatedLocal Then
			m_scoMainConnection.Dispose()
		End If
	End Sub

End Class
