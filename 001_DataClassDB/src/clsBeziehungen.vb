' Runs a stored procedure named by the caller with an integer key and type filter, and returns its
' rows as a DataTable, reusing the connection state inherited through clsMitarbeiter.
' Get_Beziehungen opens and closes the connection only when the base created it locally. Otherwise
' it joins any pending transaction of the shared provider and leaves the connection open or closed
' as it found it.
Option Explicit On
Option Strict On

Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Data.SqlTypes

Public Class clsBeziehungen
    Inherits clsMitarbeiter


    Public Sub New()
        MyBase.New()

    End Sub


    Public Function Get_Beziehungen(ByVal Type As String, ByVal keyvalue As Integer, Optional typ As Integer = 0) As DataTable
        Dim cmdToExecute As New SqlCommand
        cpMainConnectionProvider = conn
        cmdToExecute.CommandText = Type
        cmdToExecute.CommandType = CommandType.StoredProcedure



        Dim resultTable As New DataTable
        Dim oda As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
        cmdToExecute.Connection = m_scoMainConnection

        Try

            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@KeyValue", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, keyvalue))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@typ", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, typ))
            If m_bMainConnectionIsCreatedLocal Then
                ' Eigene Connection öffnen.
                m_scoMainConnection.Open()
            Else
                ' Falls eine Transaction offen ist diese Dem Command bekanntgeben.
                If m_cpMainConnectionProvider.bIsTransactionPending Then
                    cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            oda.Fill(resultTable)

            Return resultTable
        Catch oEx As System.Exception

            ' Any failure is rethrown with the procedure name in the message and the original
            ' exception kept as the inner one.
            Throw New Exception("_Get_Beziehungen:" + Type + ":::Error occured.", oEx)
        Finally

            ' Eigene Connection schliessen.
            If m_bMainConnectionIsCreatedLocal Then m_scoMainConnection.Close()

            ' Command freigeben.
            cmdToExecute.Dispose()
            oda.Dispose()
        End Try

    End Function



End Class
