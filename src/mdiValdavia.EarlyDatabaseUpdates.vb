' Applies a sequence of one-off schema and data changes to the database reached through
' ValdaviaDBCS, as private methods of the mdiValdavia form. Every step builds an Access-style SQL
' string (TEXT(n), #...# literals, Now()), runs it through OleDbDataAdapter.Fill on a new
' OleDbConnection, and then closes and disposes that connection. Most ALTER steps are paired with
' a helper that afterwards writes starting values into the new column, so the helper must run
' after the ALTER that creates the column it names. Some steps discard errors in Try blocks and
' others have none, so in the second kind a failure propagates to the caller and skips any helpers
' that follow.
Imports System.Windows.Forms
Imports Microsoft.VisualBasic
Imports System.Drawing.Printing
Imports System.Net.Http
Imports System.Data.OleDb
Imports ADODB
Imports Newtonsoft.Json
Imports ObmeRen.clsSalesOrders
Imports System.Linq
Imports System.IO.Compression
Partial Public Class mdiValdavia
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each UpdateDB method applies one schema step on its own connection from ValdaviaDBCS. Fill
    ''' opens the closed connection, runs the statement and closes it again. A non-SELECT statement
    ''' returns no rows, so the following Update has nothing to send. Here any failure, including a
    ''' column that is already present, is swallowed and the step returns normally.
    ''' </summary>
    Private Sub UpdateDB070214()
        Dim strSQL As String
        strSQL = "ALTER TABLE COMPANIES ADD COLUMN STRAPLINE TEXT(255)"
        Dim dbData As New OleDbConnection
        Dim objTable As New DataTable
        Try
            dbData.ConnectionString = ValdaviaDBCS
            Dim dbAdapter As New OleDbDataAdapter(strSQL, dbData)
            dbAdapter.Fill(objTable)
            dbAdapter.Update(objTable)
            dbData.Close()
            dbData.Dispose()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub UpdateDB061213()
        Dim strSQL As String
        strSQL = "ALTER TABLE DISPATCHED ADD COLUMN DEL_REF TEXT(24)"
        Dim dbData As New OleDbConnection
        Dim objTable As New DataTable
        Try
            dbData.ConnectionString = ValdaviaDBCS
            Dim dbAdapter As New OleDbDataAdapter(strSQL, dbData)
            dbAdapter.Fill(objTable)
            dbAdapter.Update(objTable)
            dbData.Close()
            dbData.Dispose()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Now() in the DEFAULT clause is evaluated by the engine at insert time, so a new NCR row that
    ''' omits EFFECTIVE_DATE gets the moment it was inserted.
    ''' </summary>
    Private Sub UpdateDB081113()
        Dim strSQL As String
        strSQL = "ALTER TABLE NCR ADD COLUMN EFFECTIVE_DATE DATE DEFAULT Now()"
        Dim dbData As New OleDbConnection
        Dim objTable As New DataTable
        Try
            dbData.ConnectionString = ValdaviaDBCS
            Dim dbAdapter As New OleDbDataAdapter(strSQL, dbData)
            dbAdapter.Fill(objTable)
            dbAdapter.Update(objTable)
            dbData.Close()
            dbData.Dispose()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Delegates entirely to CreateNCRTable; no statement of its own runs here.
    ''' </summary>
    Private Sub UpdateDB251013()
        CreateNCRTable()
    End Sub

    Private Sub UpdateDB210613()
        Dim strSQL As String
        strSQL = "ALTER TABLE PARTS ADD COLUMN JIG_DETAIL TEXT(255)"
        Dim dbData As New OleDbConnection
        Dim objTable As New DataTable
        Try
            dbData.ConnectionString = ValdaviaDBCS
            Dim dbAdapter As New OleDbDataAdapter(strSQL, dbData)
            dbAdapter.Fill(objTable)
            dbAdapter.Update(objTable)
            dbData.Close()
            dbData.Dispose()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub UpdateDB240413()
        Dim strSQL As String
        strSQL = "ALTER TABLE SETTINGS ADD COLUMN FY_DATE DATE"
        Dim dbData As New OleDbConnection
        Dim objTable As New DataTable
        Try
            dbData.ConnectionString = ValdaviaDBCS
            Dim dbAdapter As New OleDbDataAdapter(strSQL, dbData)
            dbAdapter.Fill(objTable)
            dbAdapter.Update(objTable)
            dbData.Close()
            dbData.Dispose()
        Catch ex As Exception

        End Try
        ' FYDate runs whether or not the ALTER above succeeded; if FY_DATE does not exist,
        ' FYDate's own empty Catch absorbs the failure.
        FYDate()
    End Sub

    Private Sub FYDate()
        Dim strSQL As String
        ' The literal is turned into 'MM/dd/yyyy' text by the engine's Format function and stored
        ' into the DATE column. Only the SETTINGS row with ID=1 is touched; if that row is absent,
        ' nothing changes and no error is raised.
        strSQL = "UPDATE SETTINGS SET FY_DATE=format(#01/04/2013#,'MM/dd/yyyy')  WHERE ID=1"
        Dim dbData As New OleDbConnection
        Dim objTable As New DataTable
        Try
            dbData.ConnectionString = ValdaviaDBCS
            Dim dbAdapter As New OleDbDataAdapter(strSQL, dbData)
            dbAdapter.Fill(objTable)
            dbAdapter.Update(objTable)
            dbData.Close()
            dbData.Dispose()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' One connection serves all four statements. Each Fill opens and closes it, so it is closed
    ''' between steps, and a separate Try around each step lets later statements run after an
    ''' earlier one fails.
    ''' </summary>
    Private Sub UpdateDB030413()
        Dim strSQL As String
        strSQL = "ALTER TABLE JOBS ADD COLUMN ROHS INTEGER DEFAULT 0"
        Dim dbData As New OleDbConnection
        Dim dbAdapter As OleDbDataAdapter
        Dim objTable As New DataTable
        dbData.ConnectionString = ValdaviaDBCS
        Try
            dbAdapter = New OleDbDataAdapter(strSQL, dbData)
            dbAdapter.Fill(objTable)
            dbAdapter.Update(objTable)
        Catch ex As Exception

        End Try
        Try
            strSQL = "ALTER TABLE FINISH ADD COLUMN ROHS INTEGER DEFAULT 0"
            dbAdapter = New OleDbDataAdapter(strSQL, dbData)
            dbAdapter.Fill(objTable)
            dbAdapter.Update(objTable)
        Catch ex As Exception

        End Try
        ' The column must exist before these UPDATEs; if either ALTER failed for another reason,
        ' the matching UPDATE fails too and is silently skipped.
        Try
            strSQL = "UPDATE JOBS SET ROHS=0"
            dbAdapter = New OleDbDataAdapter(strSQL, dbData)
            dbAdapter.Fill(objTable)
            dbAdapter.Update(objTable)
        Catch ex As Exception

        End Try
        Try
            strSQL = "UPDATE FINISH SET ROHS=0"
            dbAdapter = New OleDbDataAdapter(strSQL, dbData)
            dbAdapter.Fill(objTable)
            dbAdapter.Update(objTable)
        Catch ex As Exception

        End Try
        dbData.Close()
        dbData.Dispose()
    End Sub

    ''' <summary>
    ''' Adds PRINTED to five tables, plus QTY to MEMOS and COY_ID and COC to BATCH, each in its own
    ''' Try, and then backfills them in one Try block.
    ''' </summary>
    Private Sub UpdateDB270313()
        Dim strSQL As String
        strSQL = "ALTER TABLE DISPATCHED ADD COLUMN PRINTED INTEGER DEFAULT 0"
        Dim dbData As New OleDbConnection
        Dim dbAdapter As OleDbDataAdapter
        Dim objTable As New DataTable
        dbData.ConnectionString = ValdaviaDBCS
        Try
            dbAdapter = New OleDbDataAdapter(strSQL, dbData)
            dbAdapter.Fill(objTable)
            dbAdapter.Update(objTable)
        Catch ex As Exception

        End Try
        Try
            strSQL = "ALTER TABLE CERTIFICATES ADD COLUMN PRINTED INTEGER DEFAULT 0"
            dbAdapter = New OleDbDataAdapter(strSQL, dbData)
            dbAdapter.Fill(objTable)
            dbAdapter.Update(objTable)
        Catch ex As Exception

        End Try
        Try
            strSQL = "ALTER TABLE JOBS ADD COLUMN PRINTED INTEGER DEFAULT 0"
            dbAdapter = New OleDbDataAdapter(strSQL, dbData)
            dbAdapter.Fill(objTable)
            dbAdapter.Update(objTable)
        Catch ex As Exception

        End Try
        Try
            strSQL = "ALTER TABLE QUOTATIONS ADD COLUMN PRINTED INTEGER DEFAULT 0"
            dbAdapter = New OleDbDataAdapter(strSQL, dbData)
            dbAdapter.Fill(objTable)
            dbAdapter.Update(objTable)
        Catch ex As Exception

        End Try
        Try
            strSQL = "ALTER TABLE BATCH ADD COLUMN PRINTED INTEGER DEFAULT 0"
            dbAdapter = New OleDbDataAdapter(strSQL, dbData)
            dbAdapter.Fill(objTable)
            dbAdapter.Update(objTable)
        Catch ex As Exception

        End Try
        Try
            strSQL = "ALTER TABLE MEMOS ADD COLUMN QTY SINGLE DEFAULT 0"
            dbAdapter = New OleDbDataAdapter(strSQL, dbData)
            dbAdapter.Fill(objTable)
            dbAdapter.Update(objTable)
        Catch ex As Exception

        End Try
        Try
            strSQL = "ALTER TABLE BATCH ADD COLUMN COY_ID INTEGER DEFAULT 0"
            dbAdapter = New OleDbDataAdapter(strSQL, dbData)
            dbAdapter.Fill(objTable)
            dbAdapter.Update(objTable)
        Catch ex As Exception

        End Try
        Try
            strSQL = "ALTER TABLE BATCH ADD COLUMN COC INTEGER DEFAULT 0"
            dbAdapter = New OleDbDataAdapter(strSQL, dbData)
            dbAdapter.Fill(objTable)
            dbAdapter.Update(objTable)
        Catch ex As Exception

        End Try
        ' Inside this single Try, the first failing statement skips every statement after it, so,
        ' for example, an error on the COY_ID update leaves the COC and PRINTED backfills
        ' unapplied.
        Try
            strSQL = "UPDATE BATCH SET COY_ID=0"
            dbAdapter = New OleDbDataAdapter(strSQL, dbData)
            dbAdapter.Fill(objTable)
            dbAdapter.Update(objTable)
            ' COC is first derived from CERT_ID: a batch with CERT_ID=7 gets COC=1, and one with
            ' CERT_ID=0 gets COC=0, though UpdateBatchesForCerts may raise it to 1 later.
            strSQL = "UPDATE BATCH SET COC=0 WHERE CERT_ID=0"
            dbAdapter = New OleDbDataAdapter(strSQL, dbData)
            dbAdapter.Fill(objTable)
            dbAdapter.Update(objTable)
            strSQL = "UPDATE BATCH SET COC=1 WHERE CERT_ID>0"
            dbAdapter = New OleDbDataAdapter(strSQL, dbData)
            dbAdapter.Fill(objTable)
            dbAdapter.Update(objTable)
            ' Every existing certificate, job, quote, batch and dispatch is marked printed, so
            ' only rows created after this step start at the column default of 0.
            strSQL = "UPDATE CERTIFICATES SET PRINTED=1"
            dbAdapter = New OleDbDataAdapter(strSQL, dbData)
            dbAdapter.Fill(objTable)
            dbAdapter.Update(objTable)
            strSQL = "UPDATE JOBS SET PRINTED=1"
            dbAdapter = New OleDbDataAdapter(strSQL, dbData)
            dbAdapter.Fill(objTable)
            dbAdapter.Update(objTable)
            strSQL = "UPDATE QUOTATIONS SET PRINTED=1"
            dbAdapter = New OleDbDataAdapter(strSQL, dbData)
            dbAdapter.Fill(objTable)
            dbAdapter.Update(objTable)
            strSQL = "UPDATE BATCH SET PRINTED=1"
            dbAdapter = New OleDbDataAdapter(strSQL, dbData)
            dbAdapter.Fill(objTable)
            dbAdapter.Update(objTable)
            strSQL = "UPDATE DISPATCHED SET PRINTED=1"
            dbAdapter = New OleDbDataAdapter(strSQL, dbData)
            dbAdapter.Fill(objTable)
            dbAdapter.Update(objTable)
            strSQL = "UPDATE MEMOS SET QTY=0"
            dbAdapter = New OleDbDataAdapter(strSQL, dbData)
            dbAdapter.Fill(objTable)
            dbAdapter.Update(objTable)
        Catch ex As Exception
        End Try
        dbData.Close()
        dbData.Dispose()
        ' These two run after the blanket COY_ID=0 and COC backfills so that their row-by-row
        ' values overwrite them; they have no Try, so their failures propagate to the caller.
        GetBatchCoyID()
        UpdateBatchesForCerts()
    End Sub

    ''' <summary>
    ''' Sets COC=1 on batches that have no certificate yet but whose job has COFC=1. Example: a
    ''' batch with CERT_ID=0, JOB_BATCH=0 and BATCH_QTY=5, on a job with COFC=1, had COC set to 0 by
    ''' the CERT_ID rule and is switched to 1 here.
    ''' </summary>
    Private Sub UpdateBatchesForCerts()
        Dim strSQL As Object
        Dim batchid As Long = 0
        Dim strBatchSQL As String
        ' The comma join with J.REC_ID=B.JOB_ID acts as an inner join, so batches whose JOB_ID
        ' matches no job are never selected.
        strBatchSQL = "SELECT B.ID FROM BATCH B, JOBS J " & " WHERE " & "  J.COFC=1 AND B.CERT_ID=0 AND B.JOB_BATCH=0 AND B.JOB_ID=J.REC_ID "
        strBatchSQL &= " AND B.BATCH_QTY>0 "
        Dim dbData As New OleDbConnection
        Dim objTable As New DataTable
        Dim table As New DataTable
        dbData.ConnectionString = ValdaviaDBCS
        Dim dbAdapter As New OleDbDataAdapter(strBatchSQL, dbData)
        dbAdapter.Fill(objTable)
        For i As Integer = 0 To objTable.Rows.Count - 1
            batchid = objTable.Rows(i).Item(0)
            strSQL = "UPDATE BATCH SET COC=1 WHERE ID=" & batchid
            Dim dbAdapt As New OleDbDataAdapter(CStr(strSQL), dbData)
            ' The UPDATE returns no rows, so the shared table stays empty and can be reused across
            ' iterations.
            dbAdapt.Fill(table)
            dbAdapt.Update(table)
        Next
        dbData.Close()
        dbData.Dispose()
    End Sub
    ''' <summary>
    ''' Copies each job's COY_ID onto its batches, limited to batches with DISPATCH_ID=0 and
    ''' JOB_BATCH=0; the other batches keep the 0 written just before this call.
    ''' </summary>
    Private Sub GetBatchCoyID()
        Dim batchid As Long = 0
        Dim coy_id As Long = 0
        Dim strBatchSQL As String = ""
        Dim strSQL As String = ""
        strBatchSQL = "SELECT B.ID, J.COY_ID FROM BATCH B, JOBS J WHERE B.DISPATCH_ID=0 AND B.JOB_BATCH=0 " & _
        " AND J.REC_ID=B.JOB_ID"
        Dim dbData As New OleDbConnection
        Dim objTable As New DataTable
        Dim table As New DataTable
        dbData.ConnectionString = ValdaviaDBCS
        Dim dbAdapter As New OleDbDataAdapter(strBatchSQL, dbData)
        dbAdapter.Fill(objTable)
        For i As Integer = 0 To objTable.Rows.Count - 1
            batchid = objTable.Rows(i).Item(0)
            ' The value is converted to Long, so a NULL COY_ID on the job cannot convert and
            ' throws, ending the loop and leaving the remaining batches at 0.
            coy_id = objTable.Rows(i).Item(1)
            strSQL = "UPDATE BATCH SET COY_ID=" & coy_id & "  WHERE ID=" & batchid
            Dim dbAdapt As New OleDbDataAdapter(strSQL, dbData)
            dbAdapt.Fill(table)
            dbAdapt.Update(table)
        Next
        dbData.Close()
        dbData.Dispose()
    End Sub

    Private Sub UpdateDB250313()
        Dim strSQL As String
        strSQL = "ALTER TABLE INVOICES ADD COLUMN PRINTED INTEGER DEFAULT 0"
        Dim dbData As New OleDbConnection
        Dim objTable As New DataTable
        Try
            dbData.ConnectionString = ValdaviaDBCS
            Dim dbAdapter As New OleDbDataAdapter(strSQL, dbData)
            dbAdapter.Fill(objTable)
            dbAdapter.Update(objTable)
            dbData.Close()
            dbData.Dispose()
        Catch ex As Exception

        End Try
        ' AddPrintedInvoice runs even when the ALTER failed, and it has no Try, so a missing
        ' PRINTED column makes it throw to the caller.
        AddPrintedInvoice()
    End Sub

    ''' <summary>
    ''' Marks every existing invoice as printed; there is no WHERE clause, so rows of all ages are
    ''' affected.
    ''' </summary>
    Private Sub AddPrintedInvoice()

        Dim strSQL As String
        strSQL = "UPDATE INVOICES SET PRINTED=1 "
        Dim dbData As New OleDbConnection
        Dim objTable As New DataTable
        dbData.ConnectionString = ValdaviaDBCS
        Dim dbAdapter As New OleDbDataAdapter(strSQL, dbData)
        dbAdapter.Fill(objTable)
        dbAdapter.Update(objTable)
        dbData.Close()
        dbData.Dispose()
    End Sub

    ''' <summary>
    ''' No Try here: if the ALTER fails, for example because a column already exists, the exception
    ''' reaches the caller.
    ''' </summary>
    Private Sub UpdateDB061212()
        Dim strSQL As String
        strSQL = "ALTER TABLE SETTINGS ADD COLUMN DCODE TEXT(255),LAST_UPLOAD DATE"
        Dim dbData As New OleDbConnection
        Dim dbAdapter As New OleDbDataAdapter
        Dim objTable As New DataTable
        dbData.ConnectionString = ValdaviaDBCS
        dbAdapter = New OleDbDataAdapter(strSQL, dbData)
        dbAdapter.Fill(objTable)
        dbAdapter.Update(objTable)
        dbData.Close()
        dbData.Dispose()
    End Sub

    ''' <summary>
    ''' With no Try, a failing ALTER here stops the method before AddSettingJCIDesc and JCIZeros
    ''' run.
    ''' </summary>
    Private Sub UpdateDB091112()
        Dim strSQL As String
        strSQL = "ALTER TABLE JOBS ADD COLUMN JCI INTEGER DEFAULT 0"
        Dim dbData As New OleDbConnection
        Dim objTable As New DataTable
        dbData.ConnectionString = ValdaviaDBCS
        Dim dbAdapter As New OleDbDataAdapter(strSQL, dbData)
        dbAdapter.Fill(objTable)
        dbAdapter.Update(objTable)
        dbData.Close()
        dbData.Dispose()
        ' AddSettingJCIDesc adds a separate SETTINGS column and is also unguarded, so if it
        ' throws, JCIZeros is never reached.
        AddSettingJCIDesc()
        JCIZeros()
    End Sub
    Private Sub AddSettingJCIDesc()

        Dim strSQL As String
        strSQL = "ALTER TABLE SETTINGS ADD COLUMN JCI_TEXT TEXT(100)"
        Dim dbData As New OleDbConnection
        Dim objTable As New DataTable
        dbData.ConnectionString = ValdaviaDBCS
        Dim dbAdapter As New OleDbDataAdapter(strSQL, dbData)
        dbAdapter.Fill(objTable)
        dbAdapter.Update(objTable)
        dbData.Close()
        dbData.Dispose()
    End Sub

    Private Sub JCIZeros()

        Dim strSQL As String
        strSQL = "UPDATE JOBS SET JCI=0 "
        Dim dbData As New OleDbConnection
        Dim objTable As New DataTable
        dbData.ConnectionString = ValdaviaDBCS
        Dim dbAdapter As New OleDbDataAdapter(strSQL, dbData)
        dbAdapter.Fill(objTable)
        dbAdapter.Update(objTable)
        dbData.Close()
        dbData.Dispose()
    End Sub
    ''' <summary>
    ''' Adds PRIORITY_VAL and then seeds it through InitialPriorityVal; an ALTER failure propagates
    ''' and skips the seeding.
    ''' </summary>
    Private Sub UpdateDB011112()
        Dim strSQL As String
        strSQL = "ALTER TABLE SETTINGS ADD COLUMN PRIORITY_VAL INTEGER DEFAULT 0"
        Dim dbData As New OleDbConnection
        Dim objTable As New DataTable
        dbData.ConnectionString = ValdaviaDBCS
        Dim dbAdapter As New OleDbDataAdapter(strSQL, dbData)
        dbAdapter.Fill(objTable)
        dbAdapter.Update(objTable)
        dbData.Close()
        dbData.Dispose()
        InitialPriorityVal()
    End Sub

    Private Sub InitialPriorityVal()
        Dim strSQL As String
        ' Only the SETTINGS row with ID=1 is written; any other rows keep what the engine gave
        ' them when the column was added.
        strSQL = "UPDATE SETTINGS SET PRIORITY_VAL=0 WHERE ID=1"
        Dim dbData As New OleDbConnection
        Dim objTable As New DataTable
        dbData.ConnectionString = ValdaviaDBCS
        Dim dbAdapter As New OleDbDataAdapter(strSQL, dbData)
        dbAdapter.Fill(objTable)
        dbAdapter.Update(objTable)
        dbData.Close()
        dbData.Dispose()
    End Sub
    ''' <summary>
    ''' Adds TO_ORDER and then backfills it in two passes whose order matters: AddToOrderZeros
    ''' clears every quote, and only then does AddToOrderOnes set 1 on quotes linked to a job.
    ''' </summary>
    Private Sub UpdateDB220912()
        Dim strSQL As String
        strSQL = "ALTER TABLE QUOTATIONS ADD COLUMN TO_ORDER INTEGER DEFAULT 0"
        Dim dbData As New OleDbConnection
        Dim objTable As New DataTable
        dbData.ConnectionString = ValdaviaDBCS
        Dim dbAdapter As New OleDbDataAdapter(strSQL, dbData)
        dbAdapter.Fill(objTable)
        dbAdapter.Update(objTable)
        dbData.Close()
        dbData.Dispose()
        ' Running the zero pass second would wipe out the 1 flags written by AddToOrderOnes.
        AddToOrderZeros()
        AddToOrderOnes()
    End Sub
    Private Sub AddToOrderZeros()

        Dim strSQL As String
        ' WHERE ID>0 leaves any row with ID of 0 or below unchanged.
        strSQL = "UPDATE QUOTATIONS SET TO_ORDER=0 WHERE ID>0"
        Dim dbData As New OleDbConnection
        Dim objTable As New DataTable
        dbData.ConnectionString = ValdaviaDBCS
        Dim dbAdapter As New OleDbDataAdapter(strSQL, dbData)
        dbAdapter.Fill(objTable)
        dbAdapter.Update(objTable)
        dbData.Close()
        dbData.Dispose()
    End Sub
    Private Sub AddToOrderOnes()
        'UPDATE MULTIPLE QUOTES
        Dim strSQL As String
        ' A quote qualifies when a PRICE_BOOK row of type 'QUOTE' points to it and a job refers to
        ' that price book entry. A quote used by several jobs appears once per job, and the
        ' repeated UPDATE only rewrites the same 1.
        strSQL = "SELECT Q.ID FROM QUOTATIONS Q, JOBS J, PRICE_BOOK P WHERE P.QUOTE_ID=Q.ID AND P.PRICE_TYPE='QUOTE' AND J.PRICE_BOOK_ID=P.ID AND J.PRICE_BOOK_ID>0"
        Dim strUpdate As String = ""
        Dim dbData As New OleDbConnection
        Dim objTable As New DataTable
        Dim dbDataNew As New OleDbConnection
        Dim objTableNew As New DataTable
        dbData.ConnectionString = ValdaviaDBCS
        dbDataNew.ConnectionString = ValdaviaDBCS
        Dim dbAdapter As New OleDbDataAdapter(strSQL, dbData)
        dbAdapter.Fill(objTable)
        If objTable.Rows.Count > 0 Then
            For z As Integer = 0 To objTable.Rows.Count - 1
                strUpdate = "UPDATE QUOTATIONS SET TO_ORDER=1 WHERE ID=" & objTable.Rows(z).Item(0)
                dbDataNew.ConnectionString = ValdaviaDBCS
                Dim dbAdapterNew As New OleDbDataAdapter(strUpdate, dbDataNew)
                ' The UPDATE returns no rows, so this Fill adds nothing to objTable, and the loop
                ' bound, fixed when the For began, stays the same.
                dbAdapterNew.Fill(objTable)
                dbAdapterNew.Update(objTableNew)
            Next
        End If
        dbData.Close()
        dbData.Dispose()
        dbDataNew.Close()
        dbDataNew.Dispose()
    End Sub

    ''' <summary>
    ''' One ALTER adds both PARTREPID and COYREPID; with no Try, a failure here skips AddRepIDZeros.
    ''' </summary>
    Private Sub UpdateDB210512()
        Dim strSQL As String
        strSQL = "ALTER TABLE SETTINGS ADD COLUMN PARTREPID INTEGER DEFAULT 0, " & _
                 " COYREPID INTEGER DEFAULT 0 "
        Dim dbData As New OleDbConnection
        Dim objTable As New DataTable
        dbData.ConnectionString = ValdaviaDBCS
        Dim dbAdapter As New OleDbDataAdapter(strSQL, dbData)
        dbAdapter.Fill(objTable)
        dbAdapter.Update(objTable)
        dbData.Close()
        dbData.Dispose()
        AddRepIDZeros()
    End Sub

    Private Sub AddRepIDZeros()

        Dim strSQL As String
        ' There is no WHERE clause, so every SETTINGS row gets 0 in both columns, unlike the ID=1
        ' updates used elsewhere.
        strSQL = "UPDATE SETTINGS SET PARTREPID=0, COYREPID=0"
        Dim dbData As New OleDbConnection
        Dim objTable As New DataTable
        dbData.ConnectionString = ValdaviaDBCS
        Dim dbAdapter As New OleDbDataAdapter(strSQL, dbData)
        dbAdapter.Fill(objTable)
        dbAdapter.Update(objTable)
        dbData.Close()
        dbData.Dispose()

    End Sub

    ''' <summary>
    ''' Adds DATE_REQ with no DEFAULT and writes no values afterwards; with no Try, a failure
    ''' reaches the caller.
    ''' </summary>
    Private Sub UpdateDB200412()

        Dim strSQL As String
        strSQL = "ALTER TABLE ORDERS ADD COLUMN DATE_REQ DATE "
        Dim dbData As New OleDbConnection
        Dim objTable As New DataTable
        dbData.ConnectionString = ValdaviaDBCS
        Dim dbAdapter As New OleDbDataAdapter(strSQL, dbData)
        dbAdapter.Fill(objTable)
        dbAdapter.Update(objTable)
        dbData.Close()
        dbData.Dispose()

    End Sub

    Private Sub UpdateDB130312()
        Dim strSQL As String
        strSQL = "ALTER TABLE COMPANIES ADD COLUMN NADCAP INTEGER DEFAULT 0 "
        Dim dbData As New OleDbConnection
        Dim objTable As New DataTable
        dbData.ConnectionString = ValdaviaDBCS
        Dim dbAdapter As New OleDbDataAdapter(strSQL, dbData)
        dbAdapter.Fill(objTable)
        dbAdapter.Update(objTable)
        dbData.Close()
        dbData.Dispose()
        ' AddNadcapZeros writes an explicit 0 into every existing COMPANIES row rather than
        ' relying on the column default.
        AddNadcapZeros()
    End Sub


    Private Sub AddNadcapZeros()
        Dim strSQL As String
        strSQL = "UPDATE COMPANIES SET NADCAP=0"
        Dim dbData As New OleDbConnection
        Dim objTable As New DataTable
        dbData.ConnectionString = ValdaviaDBCS
        Dim dbAdapter As New OleDbDataAdapter(strSQL, dbData)
        dbAdapter.Fill(objTable)
        dbAdapter.Update(objTable)
        dbData.Close()
        dbData.Dispose()
    End Sub

    ''' <summary>
    ''' All four SETTINGS columns are added in one ALTER with a default of 1, and SetPollData then
    ''' writes 1 explicitly.
    ''' </summary>
    Private Sub UpdateDB100312()
        Dim strSQL As String
        strSQL = "ALTER TABLE SETTINGS ADD COLUMN JIP INTEGER DEFAULT 1, " & _
                 " DEL INTEGER DEFAULT 1, " & _
                 " COC INTEGER DEFAULT 1, " & _
                 " INV INTEGER DEFAULT 1 "
        Dim dbData As New OleDbConnection
        Dim objTable As New DataTable
        dbData.ConnectionString = ValdaviaDBCS
        Dim dbAdapter As New OleDbDataAdapter(strSQL, dbData)
        dbAdapter.Fill(objTable)
        dbAdapter.Update(objTable)
        dbData.Close()
        dbData.Dispose()
        SetPollData()
    End Sub

    Private Sub SetPollData()

        Dim strSQL As String
        ' Only the row with ID=1 is set; with no such row, the UPDATE changes nothing and does not
        ' fail.
        strSQL = "UPDATE SETTINGS SET INV=1, JIP=1, DEL=1, COC=1 WHERE ID=1 "
        Dim dbData As New OleDbConnection
        Dim objTable As New DataTable
        dbData.ConnectionString = ValdaviaDBCS
        Dim dbAdapter As New OleDbDataAdapter(strSQL, dbData)
        dbAdapter.Fill(objTable)
        dbAdapter.Update(objTable)
        dbData.Close()
        dbData.Dispose()

    End Sub


    Private Sub UpdateDB050312()
        Dim strSQL As String
        strSQL = "ALTER TABLE JOBS ADD COLUMN ISS INTEGER DEFAULT 1"
        Dim dbData As New OleDbConnection
        Dim objTable As New DataTable
        dbData.ConnectionString = ValdaviaDBCS
        Dim dbAdapter As New OleDbDataAdapter(strSQL, dbData)
        dbAdapter.Fill(objTable)
        dbAdapter.Update(objTable)
        dbData.Close()
        dbData.Dispose()
        ' AddIss1 runs only when the ALTER above succeeds, since an exception there leaves this
        ' method before this line.
        AddIss1()
    End Sub

End Class
