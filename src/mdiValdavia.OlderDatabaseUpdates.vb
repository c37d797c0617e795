' Brings an older OleDb database up to the current schema. Most routines run one ALTER TABLE and
' then, in a nested Try, an UPDATE that gives rows already in the table explicit values for the
' new columns. Each routine builds its own connection from ValdaviaDBCS and runs its SQL through
' OleDbDataAdapter.Fill, which executes the statement and returns no rows. Nearly every routine
' swallows its exceptions, so a change that fails, for example because the column already exists,
' does not stop the routines after it. UpdateDatabaseDate then records the DatabaseDate value in
' SETTINGS.
Imports System.Data.OleDb

Partial Public Class mdiValdavia
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only read here, by UpdateDatabaseDate, so it must be set before that routine runs.
    ''' </summary>
    Private DatabaseDate As DateTime

    ''' <summary>
    ''' Adds two integer columns and a 64-character text column to REFERENCE_TABLE, then fills them
    ''' in on the existing rows.
    ''' </summary>
    Private Sub UpdateDB260817()
        Try
            Dim strSQL As String = "ALTER TABLE REFERENCE_TABLE ADD COLUMN VAL1 INTEGER DEFAULT 0, VAL2 INTEGER DEFAULT 0, " &
                " SETTING_STRING TEXT(64) "

            ' The connection is not opened here: Fill opens a closed connection itself and closes
            ' it again when done.
            Dim DBEdit As New OleDbConnection
            Dim TDS As New DataTable

            DBEdit.ConnectionString = ValdaviaDBCS

            Dim TDA As New OleDbDataAdapter(strSQL, DBEdit)
            ' ALTER returns no result set, so TDS stays empty and the Update call has no changed
            ' rows to send back.
            TDA.Fill(TDS)
            TDA.Update(TDS)
            ' This block runs only if the ALTER succeeded. On a second run the ALTER throws,
            ' control jumps to the outer Catch, and values already stored in the column are not
            ' reset.
            Try
                ' Sets every row, old or new, to zero and to a string of sixteen '0' characters,
                ' so rows that existed before the ALTER hold explicit values.
                strSQL = "UPDATE REFERENCE_TABLE SET VAL1=0, VAL2=0, SETTING_STRING='0000000000000000' "
                ' Reuses the same connection and the same empty DataTable; only the adapter's
                ' command changes.
                TDA = New OleDbDataAdapter(strSQL, DBEdit)
                TDA.Fill(TDS)
                TDA.Update(TDS)
            Catch ex As Exception

            End Try
            ' Fill has already closed the connection, so Close has nothing left to do and Dispose
            ' releases the object.
            DBEdit.Close()
            DBEdit.Dispose()
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' A single ALTER with no follow-up UPDATE, so POC starts out empty on every existing part.
    ''' </summary>
    Private Sub UpdateDB041215()
        Try
            Dim strSQL As String = "ALTER TABLE PARTS ADD COLUMN POC TEXT(100)   "

            Dim DBEdit As New OleDbConnection
            Dim TDS As New DataTable

            DBEdit.ConnectionString = ValdaviaDBCS

            Dim TDA As New OleDbDataAdapter(strSQL, DBEdit)
            TDA.Fill(TDS)
            TDA.Update(TDS)
            DBEdit.Close()
            DBEdit.Dispose()
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Four columns are added in one statement. The follow-up resets only OPEN_SHELF_LIFE, so
    ''' CERTIFICATE, GRN and OPEN_DATE stay empty on existing rows.
    ''' </summary>
    Private Sub UpdateDB250915()
        Try
            Dim strSQL As String = "ALTER TABLE STOCK_TRANSACTIONS ADD COLUMN CERTIFICATE TEXT(32), GRN TEXT(32), " &
                "OPEN_SHELF_LIFE INTEGER DEFAULT 0, OPEN_DATE DATE   "

            Dim DBEdit As New OleDbConnection
            Dim TDS As New DataTable

            DBEdit.ConnectionString = ValdaviaDBCS

            Dim TDA As New OleDbDataAdapter(strSQL, DBEdit)
            TDA.Fill(TDS)
            TDA.Update(TDS)
            Try
                strSQL = "UPDATE STOCK_TRANSACTIONS SET OPEN_SHELF_LIFE=0 "
                TDA = New OleDbDataAdapter(strSQL, DBEdit)
                TDA.Fill(TDS)
                TDA.Update(TDS)
            Catch ex As Exception

            End Try
            DBEdit.Close()
            DBEdit.Dispose()
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Same pattern as the STOCK_TRANSACTIONS change above, applied to SUPPLIED_PRODUCTS: add
    ''' OPEN_SHELF_LIFE, then set it to 0 on every row.
    ''' </summary>
    Private Sub UpdateDB250915B()
        Try
            Dim strSQL As String = "ALTER TABLE SUPPLIED_PRODUCTS ADD COLUMN OPEN_SHELF_LIFE INTEGER DEFAULT 0   "

            Dim DBEdit As New OleDbConnection
            Dim TDS As New DataTable

            DBEdit.ConnectionString = ValdaviaDBCS

            Dim TDA As New OleDbDataAdapter(strSQL, DBEdit)
            TDA.Fill(TDS)
            TDA.Update(TDS)
            Try
                strSQL = "UPDATE SUPPLIED_PRODUCTS SET OPEN_SHELF_LIFE=0"
                TDA = New OleDbDataAdapter(strSQL, DBEdit)
                TDA.Fill(TDS)
                TDA.Update(TDS)
            Catch ex As Exception

            End Try
            DBEdit.Close()
            DBEdit.Dispose()
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Adds four 255-character code columns to NCR with no follow-up, so existing rows keep these
    ''' fields empty.
    ''' </summary>
    Private Sub UpdateDB230515()
        Try
            Dim strSQL As String = "ALTER TABLE NCR ADD COLUMN NC_CODE TEXT(255), CN_CODE TEXT(255), RC_CODE TEXT(255), CA_CODE TEXT(255)   "

            Dim DBEdit As New OleDbConnection
            Dim TDS As New DataTable

            DBEdit.ConnectionString = ValdaviaDBCS

            Dim TDA As New OleDbDataAdapter(strSQL, DBEdit)
            TDA.Fill(TDS)
            TDA.Update(TDS)
            DBEdit.Close()
            DBEdit.Dispose()
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Unlike the other routines, this one opens the connection itself and has no Catch. A failure,
    ''' such as PROCESSING already existing, reaches the caller after Finally has closed the
    ''' connection.
    ''' </summary>
    Private Sub UpdateDB020115()
        Dim DBEdit As New OleDbConnection
        Dim TDS As New DataTable

        DBEdit.ConnectionString = ValdaviaDBCS
        ' With the connection already open, Fill leaves it open, and the Finally block closes it.
        DBEdit.Open()

        ' ID is an autonumber (COUNTER) column that serves as the primary key, with a constraint
        ' named PrimaryKey; numeric columns default to 0, while text and date columns have no
        ' default.
        Dim strSQL As String = "CREATE TABLE PROCESSING " &
        "(ID COUNTER CONSTRAINT PrimaryKey PRIMARY KEY, " &
        "POS SINGLE DEFAULT 0, " &
        "JLN TEXT(32), " &
        "PROCESS TEXT(255), " &
        "PTYPE TEXT(255), " &
        "JID INTEGER DEFAULT 0, " &
        "CID INTEGER DEFAULT 0, " &
        "PID INTEGER DEFAULT 0, " &
        "FID INTEGER DEFAULT 0, " &
        "OPER TEXT(64), " &
        "TMINS SINGLE DEFAULT 0, " &
        "PERQ SINGLE DEFAULT 0, " &
        "BON DATE, " &
        "BOF DATE, " &
        "QTYOK SINGLE DEFAULT 0, " &
        "REJECT SINGLE DEFAULT 0, " &
        "CLOSED INTEGER DEFAULT 0, " &
        "NOTES TEXT(255), " &
        "ONTIME SINGLE DEFAULT 0, " &
        "INFULL SINGLE DEFAULT 0, " &
        "JOBINFULL SINGLE DEFAULT 0 " &
         ");"

        ' Try without Catch: the SQL runs, and any exception propagates once the connection has
        ' been released.
        Try
            Dim TDA As New OleDbDataAdapter(strSQL, DBEdit)
            TDA.Fill(TDS)
            TDA.Update(TDS)
        Finally
            DBEdit.Close()
            DBEdit.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Adds ISS to PARTS and PART_ISS to JOBS; the JOBS change is attempted only after the PARTS
    ''' change succeeds.
    ''' </summary>
    Private Sub UpdateDB081114()
        Try
            Dim strSQL As String = "ALTER TABLE PARTS ADD COLUMN ISS TEXT(32)   "

            Dim DBEdit As New OleDbConnection
            Dim TDS As New DataTable

            DBEdit.ConnectionString = ValdaviaDBCS

            Dim TDA As New OleDbDataAdapter(strSQL, DBEdit)
            TDA.Fill(TDS)
            TDA.Update(TDS)
            Try
                ' If this second ALTER fails, its own Catch absorbs the error, and the PARTS
                ' column added above is kept.
                strSQL = "ALTER TABLE JOBS ADD COLUMN PART_ISS TEXT(32) "
                TDA = New OleDbDataAdapter(strSQL, DBEdit)
                TDA.Fill(TDS)
                TDA.Update(TDS)
            Catch ex As Exception

            End Try
            DBEdit.Close()
            DBEdit.Dispose()
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Adds the JOBS.POSTIT flag and then sets it to 0 on every job.
    ''' </summary>
    Private Sub JobMemo()
        Try
            Dim strSQL As String = "ALTER TABLE JOBS ADD COLUMN POSTIT INTEGER DEFAULT 0   "

            Dim DBEdit As New OleDbConnection
            Dim TDS As New DataTable

            DBEdit.ConnectionString = ValdaviaDBCS

            Dim TDA As New OleDbDataAdapter(strSQL, DBEdit)
            TDA.Fill(TDS)

            TDA.Update(TDS)
            Try
                strSQL = "UPDATE JOBS SET POSTIT=0 "
                TDA = New OleDbDataAdapter(strSQL, DBEdit)
                TDA.Fill(TDS)
                TDA.Update(TDS)
            Catch ex As Exception

            End Try
            DBEdit.Close()
            DBEdit.Dispose()
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Adds GRN to STOCK_TRANSACTIONS, then tries to fill it from related ORDERS rows.
    ''' </summary>
    Private Sub StockTransDelNo()
        Try
            Dim strSQL As String = "ALTER TABLE STOCK_TRANSACTIONS ADD COLUMN GRN TEXT(32)   "

            Dim DBEdit As New OleDbConnection
            Dim TDS As New DataTable

            DBEdit.ConnectionString = ValdaviaDBCS

            Dim TDA As New OleDbDataAdapter(strSQL, DBEdit)
            TDA.Fill(TDS)
            TDA.Update(TDS)
            ' Any failure of this multi-table statement is absorbed by the inner Catch; the column
            ' added by the ALTER stays in place either way.
            Try
                strSQL = "UPDATE STOCK_TRANSACTIONS T SET T.GRN=O.ORDER_NO " &
                "FROM STOCK_TRANSACTIONS T, ORDERS O, ORDERED_ITEMS I " &
                "WHERE T.ORDER_ITEM_ID=I.ID AND I.ORDER_ID=O.ID AND O.ORDER_TYPE='SALES' T.ORDER_ITEM_ID>0 "
                TDA = New OleDbDataAdapter(strSQL, DBEdit)
                TDA.Fill(TDS)
                TDA.Update(TDS)
            Catch ex As Exception

            End Try
            DBEdit.Close()
            DBEdit.Dispose()
        Catch ex As Exception

        End Try

    End Sub
    Private Sub WriteGRN()

    End Sub
    ''' <summary>
    ''' BOOKING defaults to 1 and is reset to 1 on existing rows, while PMIN and PPER are reset to
    ''' 0.
    ''' </summary>
    Private Sub UpdateDB011114()
        Try
            Dim strSQL As String = "ALTER TABLE PROCESSES ADD COLUMN BOOKING INTEGER DEFAULT 1, PMIN INTEGER DEFAULT 0, PPER SINGLE DEFAULT 0   "

            Dim DBEdit As New OleDbConnection
            Dim TDS As New DataTable

            DBEdit.ConnectionString = ValdaviaDBCS

            Dim TDA As New OleDbDataAdapter(strSQL, DBEdit)
            TDA.Fill(TDS)
            TDA.Update(TDS)
            Try
                strSQL = "UPDATE PROCESSES SET BOOKING=1, PMIN=0, PPER=0 "
                TDA = New OleDbDataAdapter(strSQL, DBEdit)
                TDA.Fill(TDS)
                TDA.Update(TDS)
            Catch ex As Exception

            End Try
            DBEdit.Close()
            DBEdit.Dispose()
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Adds the INVOICES.EMAIL flag and sets it to 0 on all existing invoices.
    ''' </summary>
    Private Sub UpdateDB251014()
        Try
            Dim strSQL As String = "ALTER TABLE INVOICES ADD COLUMN EMAIL INTEGER DEFAULT 0   "

            Dim DBEdit As New OleDbConnection
            Dim TDS As New DataTable

            DBEdit.ConnectionString = ValdaviaDBCS

            Dim TDA As New OleDbDataAdapter(strSQL, DBEdit)
            TDA.Fill(TDS)
            TDA.Update(TDS)
            Try
                strSQL = "UPDATE INVOICES SET EMAIL=0 "
                TDA = New OleDbDataAdapter(strSQL, DBEdit)
                TDA.Fill(TDS)
                TDA.Update(TDS)
            Catch ex As Exception

            End Try
            DBEdit.Close()
            DBEdit.Dispose()
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' MEMO is the Jet long-text type. There is no follow-up UPDATE, so EMAILBODY starts out empty
    ''' on the existing SETTINGS rows.
    ''' </summary>
    Private Sub UpdateEmailSetting()
        Try
            Dim strSQL As String = "ALTER TABLE SETTINGS ADD COLUMN EMAILBODY MEMO   "

            Dim DBEdit As New OleDbConnection
            Dim TDS As New DataTable

            DBEdit.ConnectionString = ValdaviaDBCS

            Dim TDA As New OleDbDataAdapter(strSQL, DBEdit)
            TDA.Fill(TDS)
            TDA.Update(TDS)
            DBEdit.Close()
            DBEdit.Dispose()
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Adds SUBCON and SC_ID to PROCESSES, then zeroes both on every existing process.
    ''' </summary>
    Private Sub UpdateDB190914()
        Try
            Dim strSQL As String = "ALTER TABLE PROCESSES ADD COLUMN SUBCON INTEGER DEFAULT 0, SC_ID INTEGER DEFAULT 0   "

            Dim DBEdit As New OleDbConnection
            Dim TDS As New DataTable

            DBEdit.ConnectionString = ValdaviaDBCS

            Dim TDA As New OleDbDataAdapter(strSQL, DBEdit)
            TDA.Fill(TDS)

            TDA.Update(TDS)
            Try
                strSQL = "UPDATE PROCESSES SET SUBCON=0, SC_ID=0 "
                TDA = New OleDbDataAdapter(strSQL, DBEdit)
                TDA.Fill(TDS)
                TDA.Update(TDS)
            Catch ex As Exception

            End Try
            DBEdit.Close()
            DBEdit.Dispose()
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Adds SC_ID to DISPATCHED and then sets it to 0 on every row.
    ''' </summary>
    Private Sub SCDel()
        Try
            Dim strSQL As String = "ALTER TABLE DISPATCHED ADD COLUMN SC_ID INTEGER DEFAULT 0   "

            Dim DBEdit As New OleDbConnection
            Dim TDS As New DataTable

            DBEdit.ConnectionString = ValdaviaDBCS

            Dim TDA As New OleDbDataAdapter(strSQL, DBEdit)
            TDA.Fill(TDS)

            TDA.Update(TDS)
            Try
                strSQL = "UPDATE DISPATCHED SET SC_ID=0 "
                TDA = New OleDbDataAdapter(strSQL, DBEdit)
                TDA.Fill(TDS)
                TDA.Update(TDS)
            Catch ex As Exception

            End Try
            DBEdit.Close()
            DBEdit.Dispose()
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Adds two date columns and SC_ID to BATCH; only SC_ID is reset, so EXP_DATE and RTN_DATE stay
    ''' empty on existing batches.
    ''' </summary>
    Private Sub SubConBatch()
        Try
            Dim strSQL As String = "ALTER TABLE BATCH ADD COLUMN EXP_DATE DATE, RTN_DATE DATE, SC_ID INTEGER DEFAULT 0   "

            Dim DBEdit As New OleDbConnection
            Dim TDS As New DataTable

            DBEdit.ConnectionString = ValdaviaDBCS

            Dim TDA As New OleDbDataAdapter(strSQL, DBEdit)
            TDA.Fill(TDS)

            TDA.Update(TDS)
            Try
                strSQL = "UPDATE BATCH SET SC_ID=0 "
                TDA = New OleDbDataAdapter(strSQL, DBEdit)
                TDA.Fill(TDS)
                TDA.Update(TDS)
            Catch ex As Exception

            End Try
            DBEdit.Close()
            DBEdit.Dispose()
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Adds JOBS.SUBCON and then sets it to 0 on every job.
    ''' </summary>
    Private Sub SubConJob()
        Try
            Dim strSQL As String = "ALTER TABLE JOBS ADD COLUMN SUBCON INTEGER DEFAULT 0   "

            Dim DBEdit As New OleDbConnection
            Dim TDS As New DataTable

            DBEdit.ConnectionString = ValdaviaDBCS

            Dim TDA As New OleDbDataAdapter(strSQL, DBEdit)
            TDA.Fill(TDS)

            TDA.Update(TDS)
            Try
                strSQL = "UPDATE JOBS SET SUBCON=0 "
                TDA = New OleDbDataAdapter(strSQL, DBEdit)
                TDA.Fill(TDS)
                TDA.Update(TDS)
            Catch ex As Exception

            End Try
            DBEdit.Close()
            DBEdit.Dispose()
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Adds four revision columns to PARTS; only REV_REP is reset, to 0, and the text and date
    ''' columns stay empty.
    ''' </summary>
    Private Sub UpdateDB130914()
        Try
            Dim strSQL As String = "ALTER TABLE PARTS ADD COLUMN REV_STR TEXT(255), REV_BY TEXT(32), REV_DATE DATE, REV_REP INTEGER DEFAULT 0   "

            Dim DBEdit As New OleDbConnection
            Dim TDS As New DataTable

            DBEdit.ConnectionString = ValdaviaDBCS

            Dim TDA As New OleDbDataAdapter(strSQL, DBEdit)
            TDA.Fill(TDS)

            TDA.Update(TDS)
            Try
                strSQL = "UPDATE PARTS SET REV_REP=0 "
                TDA = New OleDbDataAdapter(strSQL, DBEdit)
                TDA.Fill(TDS)
                TDA.Update(TDS)
            Catch ex As Exception

            End Try
            DBEdit.Close()
            DBEdit.Dispose()
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Adds COY_TYPE to CONTACTS. It is a text column with no default, so the follow-up supplies
    ''' the value.
    ''' </summary>
    Private Sub UpdateDB270514()
        Try
            Dim strSQL As String = "ALTER TABLE CONTACTS ADD COLUMN COY_TYPE TEXT(32)   "

            Dim DBEdit As New OleDbConnection
            Dim TDS As New DataTable

            DBEdit.ConnectionString = ValdaviaDBCS

            Dim TDA As New OleDbDataAdapter(strSQL, DBEdit)
            TDA.Fill(TDS)
            TDA.Update(TDS)
            Try
                ' Every contact that already exists is labelled 'CUSTOMER', so none is left
                ' without a type.
                strSQL = "UPDATE CONTACTS SET COY_TYPE='CUSTOMER' "
                TDA = New OleDbDataAdapter(strSQL, DBEdit)
                TDA.Fill(TDS)
                TDA.Update(TDS)
            Catch ex As Exception

            End Try
            DBEdit.Close()
            DBEdit.Dispose()
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Adds the three jig columns to PARTS, then zeroes all three on existing parts.
    ''' </summary>
    Private Sub UpdateDB210414()
        Try
            Dim strSQL As String = "ALTER TABLE PARTS ADD COLUMN JIG_QTY INTEGER DEFAULT 0, " &
                " JIG_LOAD INTEGER DEFAULT 0, LOAD_TIME INTEGER DEFAULT 0 "

            Dim DBEdit As New OleDbConnection
            Dim TDS As New DataTable

            DBEdit.ConnectionString = ValdaviaDBCS

            Dim TDA As New OleDbDataAdapter(strSQL, DBEdit)
            TDA.Fill(TDS)
            TDA.Update(TDS)
            Try
                strSQL = "UPDATE PARTS SET JIG_QTY=0, JIG_LOAD=0, LOAD_TIME=0 "
                TDA = New OleDbDataAdapter(strSQL, DBEdit)
                TDA.Fill(TDS)
                TDA.Update(TDS)
            Catch ex As Exception

            End Try
            DBEdit.Close()
            DBEdit.Dispose()
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Adds JOBS.DBS and then sets it to 0 on every job.
    ''' </summary>
    Private Sub UpdateDB150414()
        Try
            Dim strSQL As String = "ALTER TABLE JOBS ADD COLUMN DBS INTEGER DEFAULT 0"

            Dim DBEdit As New OleDbConnection
            Dim TDS As New DataTable

            DBEdit.ConnectionString = ValdaviaDBCS

            Dim TDA As New OleDbDataAdapter(strSQL, DBEdit)
            TDA.Fill(TDS)

            TDA.Update(TDS)
            Try
                strSQL = "UPDATE JOBS SET DBS=0"
                TDA = New OleDbDataAdapter(strSQL, DBEdit)
                TDA.Fill(TDS)
                TDA.Update(TDS)
            Catch ex As Exception

            End Try
            DBEdit.Close()
            DBEdit.Dispose()
        Catch ex As Exception

        End Try

    End Sub
    Private Sub UpdateDB150414b()

    End Sub
    Private Sub UpdateDB150414c()

    End Sub
    ''' <summary>
    ''' A data correction with no schema change: jobs with COY_ID 90 and PART_ID 84 or 1360 are
    ''' moved to PART_ID 1932. A second run finds no matching rows and changes nothing.
    ''' </summary>
    Private Sub UpdateDB140414()
        Try
            Dim strSQL As String = "UPDATE JOBS SET PART_ID=1932 WHERE COY_ID=90 AND " &
                "(PART_ID=84 OR PART_ID=1360)"

            Dim DBEdit As New OleDbConnection
            Dim TDS As New DataTable

            DBEdit.ConnectionString = ValdaviaDBCS

            Dim TDA As New OleDbDataAdapter(strSQL, DBEdit)
            TDA.Fill(TDS)
            TDA.Update(TDS)
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Adds a 64-character SETTINGS text column to PARTS, then fills it on every existing part.
    ''' </summary>
    Private Sub UpdateDB120414()
        Try
            Dim strSQL As String = "ALTER TABLE PARTS ADD COLUMN SETTINGS TEXT(64)"

            Dim DBEdit As New OleDbConnection
            Dim TDS As New DataTable

            DBEdit.ConnectionString = ValdaviaDBCS

            Dim TDA As New OleDbDataAdapter(strSQL, DBEdit)
            TDA.Fill(TDS)
            TDA.Update(TDS)
            Try
                ' Writes seventeen '0' characters into every part's SETTINGS value.
                strSQL = "UPDATE PARTS SET SETTINGS='00000000000000000'"
                TDA = New OleDbDataAdapter(strSQL, DBEdit)
                TDA.Fill(TDS)
                TDA.Update(TDS)
            Catch ex As Exception

            End Try
            DBEdit.Close()
            DBEdit.Dispose()
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Writes DatabaseDate into the row of SETTINGS whose ID is 1; other rows are left untouched.
    ''' </summary>
    Private Sub UpdateDatabaseDate()
        ' DatabaseDate is written as MM/dd/yyyy text and placed between # marks as a Jet date literal.
        ' Jet's format function then stores it as MM/dd/yyyy text.
        Dim strSQL As String = "UPDATE SETTINGS SET DATABASE_DATE=format(#" & DatabaseDate.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#,'MM/dd/yyyy')  WHERE ID=1"

        Dim DBEdit As New OleDbConnection
        Dim TDS As New DataTable

        DBEdit.ConnectionString = ValdaviaDBCS

        ' Unlike the schema routines, a failure here is reported to the user rather than ignored.
        Try
            Dim TDA As New OleDbDataAdapter(strSQL, DBEdit)
            TDA.Fill(TDS)
            TDA.Update(TDS)
        Catch ex As Exception
            ' The message names DPX_DataSource and points the user toward a permissions problem.
            MsgBox("The program cannot update the " & DPX_DataSource & vbNewLine & _
                   "Make sure the program or user has permission to access this network location.",
                   MsgBoxStyle.Critical, _
                   "Network Access Denied")
        End Try
        ' Closing happens in its own Try, so the connection is released whether or not the update
        ' worked, and a failure during Close is absorbed.
        Try
            DBEdit.Close()
            DBEdit.Dispose()
        Catch ex As Exception

        End Try
    End Sub
End Class
