Imports System.Data.Common
Imports System.Globalization
Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.SqlDataLayer

Namespace Cylaza.Mediware.CAS.Core
    ''' <summary>Leads and their communications.</summary>
    Public Class LeadManagementBLL
        Private Const NextCommunicationNoSql As String =
            "SELECT COALESCE(MAX(LCC_NO), 0) + 1 FROM MKLEADCommu WHERE LDC_SLNO = @p0 AND LCC_MHCODE = @p1"
        Private ReadOnly _sqlHelper As New SqlHelper

        ''' <summary>The purposes of a communication (CPC_CODE, CPC_DESC); "" for all of them.</summary>
        Public Function GetLeadPurpose(ByVal code As String) As DataTable
            Return GetList("MKCOMMPURPOSE", "CPC", code)
        End Function

        ''' <summary>The statuses of a lead (LSC_CODE, LSC_DESC); "" for all of them.</summary>
        Public Function GetLeadStatus(ByVal code As String) As DataTable
            Return GetList("MKLEADSTATUS", "LSC", code)
        End Function

        ''' <summary>The results of a communication (CRC_CODE, CRC_DESC); "" for all of them.</summary>
        Public Function GetLeadResult(ByVal code As String) As DataTable
            Return GetList("MKCOMMRESULT", "CRC", code)
        End Function

        ''' <summary>The modes of communication (CTC_CODE, CTC_DESC); "" for all of them.</summary>
        Public Function GetCommunicationForLead(ByVal code As String) As DataTable
            Return GetList("MKCOMMTYPE", "CTC", code)
        End Function

        Private Function GetList(ByVal table As String, ByVal prefix As String, ByVal code As String) As DataTable
            Return _sqlHelper.GetDataTable(String.Format("SELECT {1}_CODE, {1}_DESC FROM {0} WHERE @p0 = '' OR {1}_CODE = @p0 ORDER BY {1}_CODE", table, prefix), If(code, ""))
        End Function

        Public Function LeadDetails(ByVal LDC_SLNO As String) As DataTable
            Return _sqlHelper.GetDataTable("SELECT * FROM MKLEAD WHERE LDC_SLNO = @p0", LDC_SLNO)
        End Function

        ''' <summary>The number that the lead's next communication at the hospital gets.</summary>
        Public Function GetFollowUpCnt(ByVal LDC_SLNO As String, ByVal MHCODE As String) As Integer
            Return Convert.ToInt32(_sqlHelper.ExecuteScalar(NextCommunicationNoSql, LDC_SLNO, MHCODE))
        End Function

        ''' <summary>The communications that the WHERE text selects, oldest first, with the date as dd/MM/yyyy in LED_DATE.</summary>
        Public Function CommSearch(ByVal where As String) As DataTable
            Dim table As DataTable = _sqlHelper.GetDataTable(
                "SELECT MKLEADCommu.LCC_DATE, MKLEADCommu.LCC_NO AS lcc_no, MKLEADCommu.LDC_SLNO, MKLEADCommu.LCC_SLNO," &
                " MKCOMMPURPOSE.CPC_DESC, MKLEADSTATUS.LSC_DESC, MKCOMMRESULT.CRC_DESC, MKCOMMTYPE.CTC_DESC, USERS.USERNAME" &
                " FROM MKLEADCommu" &
                " LEFT JOIN MKCOMMPURPOSE ON MKCOMMPURPOSE.CPC_CODE = MKLEADCommu.CPC_CODE" &
                " LEFT JOIN MKLEADSTATUS ON MKLEADSTATUS.LSC_CODE = MKLEADCommu.LSC_CODE" &
                " LEFT JOIN MKCOMMRESULT ON MKCOMMRESULT.CRC_CODE = MKLEADCommu.CRC_CODE" &
                " LEFT JOIN MKCOMMTYPE ON MKCOMMTYPE.CTC_CODE = MKLEADCommu.CTC_CODE" &
                " LEFT JOIN USERS ON USERS.USERCODE = MKLEADCommu.LCC_USERCODE" &
                " WHERE " & where & " ORDER BY MKLEADCommu.LCC_NO")
            table.Columns.Add("LED_DATE", GetType(String))
            For Each row As DataRow In table.Rows
                If Not IsDBNull(row("LCC_DATE")) Then
                    row("LED_DATE") = Convert.ToDateTime(row("LCC_DATE")).ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
                End If
            Next
            Return table
        End Function

        ''' <summary>Stores a new communication of the lead at the hospital, numbered after the ones it has; the table gives it its LCC_SLNO.</summary>
        Public Function SaveLeadCommunication(ByVal dto As LeadCommunicationDto) As Boolean
            Using connection As DbConnection = _sqlHelper.OpenConnection()
                Using transaction As DbTransaction = connection.BeginTransaction()
                    Dim lccNo As Object = _sqlHelper.CreateCommand(connection, transaction, NextCommunicationNoSql, dto.LDC_SLNO, dto.LCC_MHCODE).ExecuteScalar()
                    _sqlHelper.CreateCommand(connection, transaction,
                        "INSERT INTO MKLEADCommu (LCC_NO, LDC_SLNO, LCC_MHCODE, CPC_CODE, LSC_CODE, CRC_CODE, CTC_CODE, LCC_REMARK, LCC_FOLLOWUPDT, LCC_DATE, LCC_USERCODE)" &
                        " VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10)",
                        lccNo, dto.LDC_SLNO, dto.LCC_MHCODE, dto.CPC_CODE, dto.LSC_CODE, dto.CRC_CODE, dto.CTC_CODE,
                        dto.LCC_REMARK, dto.FollowUpDt, dto.EntDate, dto.UserCode).ExecuteNonQuery()
                    transaction.Commit()
                End Using
            End Using
            Return True
        End Function
    End Class
End Namespace
