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
        Dim m_ocmdInsert As New SqlCommand
        cpMainConnectionProvider = conn
        m_ocmdInsert.CommandText = Type
        m_ocmdInsert.CommandType = CommandType.StoredProcedure



        Dim m_daDataAdapter As New DataTable
        Dim oda As SqlDataAdapter = New SqlDataAdapter(m_ocmdInsert)
        m_ocmdInsert.Connection = m_scoMainConnection

        Try

            m_ocmdInsert.Parameters.Add(New SqlClient.SqlParameter("@KeyValue", SqlDbType.Int, 4, ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, keyvalue))
            m_ocmdInsert.Parameters.Add(New SqlClient.SqlParameter("@typ", SqlDbType.Int, 4, ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, typ))
            ' A connection created here is opened and closed here. A shared one is left open, but
            ' the command must join its pending transaction, since ADO.NET rejects a command
            ' without it on such a connection.
            If m_bMainConnectionIsCreatedLocal Then
                ' Eigene Connection öffnen.
                m_scoMainConnection.Open()
            Else
                ' Falls eine Transaction offen ist diese Dem Command bekanntgeben.
                If m_cpMainConnectionProvider.bIsTransactionPending Then
                    m_ocmdInsert.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            oda.Fill(m_daDataAdapter)

            Return m_daDataAdapter
        Catch oEx As System.Exception

            ' The procedure name goes into the message so the failing call can be told apart.
            Throw New Exception("_Get_Beziehungen:" + Type + ":::Error occured.", oEx)
        Finally

            ' Eigene Connection schliessen.
            If m_bMainConnectionIsCreatedLocal Then m_scoMainConnection.Close()

            ' Command freigeben.
            m_ocmdInsert.Dispose()
            oda.Dispose()
        End Try

    End Function



End Class
