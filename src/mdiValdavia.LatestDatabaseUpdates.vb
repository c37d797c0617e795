' Adds columns to tables in the database reached through ValdaviaDBCS and gives existing rows
' starting values, one private method per schema step, in Access SQL (MEMO, CURRENCY, #date#
' literals, DATEADD). Each method builds its own OleDbConnection and runs every ALTER TABLE or
' UPDATE through OleDbDataAdapter.Fill, which executes the text as a command. Several entry
' methods call helpers in a fixed order, because a helper's UPDATE needs a column that an earlier
' ALTER creates. Most steps swallow their errors, so a step that was already applied (for example,
' a column that already exists) does not stop the rest. Three methods show a message box instead,
' and the backfills in UpdateDB060624 and AddDataDate let their errors reach the caller.
Imports System.Drawing.Printing
Imports System.Net.NetworkInformation
Imports System.Data.OleDb
Imports Microsoft.Win32
Imports System.Net.Mail
Imports ADODB
Imports AxWMPLib
Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Security.Cryptography
Imports System.IO.Compression
Partial Public Class mdiValdavia
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds LOG_IN, LOG_OUT and WORKSTATION to USERS in one ALTER. No backfill UPDATE follows, so
    ''' existing users hold Null in all three columns. UpdateDB011125 calls this method last.
    ''' </summary>
    Private Sub UpdateUsers()
        Dim mySQL As String
        mySQL = "ALTER TABLE USERS ADD COLUMN LOG_IN DATE, LOG_OUT DATE, WORKSTATION TEXT(255)"
        Dim myConnection As New OleDbConnection
        Dim myData As New DataTable
        myConnection.ConnectionString = ValdaviaDBCS
        ' Update the connection string. 
        Try
            Dim myDataAdapter As New OleDbDataAdapter(mySQL, myConnection)
            ' Fill is how every statement in this file gets executed. The adapter runs the SQL as
            ' its select command, opening the closed connection and closing it again afterwards.
            ' An ALTER or UPDATE returns no rows, so myData stays empty.
            myDataAdapter.Fill(myData)
            myDataAdapter.Update(myData)
        Catch ex As Exception
        End Try
        ' Fill has already closed the connection, so Dispose is what releases it here.
        myConnection.Close()
        myConnection.Dispose()
    End Sub
    ''' <summary>
    ''' Adds MASTER_ID and ISMASTER to FINISH and sets both to 0 on every row, then runs three more
    ''' migrations. The ALTER and the UPDATE each have their own Try, so a failed ALTER still lets
    ''' the UPDATE run.
    ''' </summary>
    Private Sub UpdateDB011125()
        Dim mySQL As String
        mySQL = "ALTER TABLE FINISH ADD COLUMN MASTER_ID INTEGER DEFAULT 0, ISMASTER INTEGER DEFAULT 0"
        Dim myConnection As New OleDbConnection
        Dim myDataAdapter As OleDbDataAdapter
        Dim myData As New DataTable
        myConnection.ConnectionString = ValdaviaDBCS
        ' Update the connection string. 
        Try
            myDataAdapter = New OleDbDataAdapter(mySQL, myConnection)
            myDataAdapter.Fill(myData)
            myDataAdapter.Update(myData)
        Catch ex As Exception
        End Try
        ' The DEFAULT 0 in the ALTER covers rows inserted later; this UPDATE makes the rows
        ' already present hold 0 as well, whatever the ADD COLUMN left in them.
        Try
            mySQL = "UPDATE FINISH SET MASTER_ID=0, ISMASTER=0"
            myDataAdapter = New OleDbDataAdapter(mySQL, myConnection)
            myDataAdapter.Fill(myData)
            myDataAdapter.Update(myData)
        Catch ex As Exception
        End Try
        myConnection.Close()
        myConnection.Dispose()
        ' The connection is closed before the helpers run, and each helper builds its own from
        ' ValdaviaDBCS. The three helpers touch JOBS, PRICE_BOOK and USERS, so none depends on
        ' another's column.
        AddJFinID2()
        AddQFinID2()
        UpdateUsers()
    End Sub
    ''' <summary>
    ''' Adds FIN_ID to JOBS and sets it to 0 on every row. If the ALTER fails and FIN_ID still does
    ''' not exist, the UPDATE fails too; both errors are swallowed, so neither reaches
    ''' UpdateDB011125.
    ''' </summary>
    Private Sub AddJFinID2()
        Dim mySQL As String
        mySQL = "ALTER TABLE JOBS ADD COLUMN FIN_ID INTEGER DEFAULT 0"
        Dim myConnection As New OleDbConnection
        Dim myDataAdapter As OleDbDataAdapter
        Dim myData As New DataTable
        myConnection.ConnectionString = ValdaviaDBCS
        ' Update the connection string. 
        Try
            myDataAdapter = New OleDbDataAdapter(mySQL, myConnection)
            myDataAdapter.Fill(myData)
            myDataAdapter.Update(myData)
        Catch ex As Exception

        End Try
        Try
            mySQL = "UPDATE JOBS SET FIN_ID=0"
            myDataAdapter = New OleDbDataAdapter(mySQL, myConnection)
            myDataAdapter.Fill(myData)
            myDataAdapter.Update(myData)
        Catch ex As Exception

        End Try
        myConnection.Close()
        myConnection.Dispose()
    End Sub
    ''' <summary>
    ''' Does the same for PRICE_BOOK: adds FIN_ID, then sets it to 0 on every existing row, with
    ''' both statements' errors swallowed.
    ''' </summary>
    Private Sub AddQFinID2()
        Dim mySQL As String
        mySQL = "ALTER TABLE PRICE_BOOK ADD COLUMN FIN_ID INTEGER DEFAULT 0"
        Dim myConnection As New OleDbConnection
        Dim myDataAdapter As OleDbDataAdapter
        Dim myData As New DataTable
        myConnection.ConnectionString = ValdaviaDBCS
        ' Update the connection string. 
        Try
            myDataAdapter = New OleDbDataAdapter(mySQL, myConnection)
            myDataAdapter.Fill(myData)
            myDataAdapter.Update(myData)
        Catch ex As Exception

        End Try
        Try
            mySQL = "UPDATE PRICE_BOOK SET FIN_ID=0"
            myDataAdapter = New OleDbDataAdapter(mySQL, myConnection)
            myDataAdapter.Fill(myData)
            myDataAdapter.Update(myData)
        Catch ex As Exception

        End Try
        myConnection.Close()
        myConnection.Dispose()
    End Sub
    ''' <summary>
    ''' Adds a DELIVERY text column to STOCK_TRANSACTIONS. Unlike the silent steps, any failure
    ''' shows a critical message box with the provider's message; that includes running again when
    ''' the column exists. Execution then continues to close the connection.
    ''' </summary>
    Private Sub UpdateDB111025()
        Dim mySQL As String
        mySQL = "ALTER TABLE STOCK_TRANSACTIONS ADD COLUMN DELIVERY TEXT(100)"
        Dim myConnection As New OleDbConnection
        Dim myData As New DataTable
        myConnection.ConnectionString = ValdaviaDBCS
        ' Update the connection string. 
        Try
            Dim myDataAdapter As New OleDbDataAdapter(mySQL, myConnection)
            myDataAdapter.Fill(myData)
            myDataAdapter.Update(myData)
        Catch ex As Exception
            MsgBox("Error: " & ex.Message, vbCritical, "Database Error")
        End Try
        myConnection.Close()
        myConnection.Dispose()
    End Sub
    ''' <summary>
    ''' Adds AI_API_KEY as a MEMO column on SETTINGS with no backfill, so existing rows hold Null.
    ''' Failures show a message box, as in UpdateDB111025.
    ''' </summary>
    Private Sub UpdateDB070925()
        Dim mySQL As String
        mySQL = "ALTER TABLE SETTINGS ADD COLUMN AI_API_KEY MEMO"
        Dim myConnection As New OleDbConnection
        Dim myData As New DataTable
        myConnection.ConnectionString = ValdaviaDBCS
        ' Update the connection string. 
        Try
            Dim myDataAdapter As New OleDbDataAdapter(mySQL, myConnection)
            myDataAdapter.Fill(myData)
            myDataAdapter.Update(myData)
        Catch ex As Exception
            MsgBox("Error: " & ex.Message, vbCritical, "Database Error")
        End Try
        myConnection.Close()
        myConnection.Dispose()
    End Sub
    ''' <summary>
    ''' Adds DATA_DATE to SETTINGS, reporting any ALTER failure in a message box, then hands over to
    ''' AddDataDate to give it a value.
    ''' </summary>
    Private Sub UpdateDB180425()
        Dim mySQL As String
        mySQL = "ALTER TABLE SETTINGS ADD COLUMN DATA_DATE DATE"
        Dim myConnection As New OleDbConnection
        Dim myData As New DataTable
        myConnection.ConnectionString = ValdaviaDBCS
        ' Update the connection string. 
        Try
            Dim myDataAdapter As New OleDbDataAdapter(mySQL, myConnection)
            myDataAdapter.Fill(myData)
            myDataAdapter.Update(myData)
        Catch ex As Exception
            MsgBox("Error: " & ex.Message, vbCritical, "Database Error")
        End Try
        myConnection.Close()
        myConnection.Dispose()
        ' Runs even if the ALTER failed. AddDataDate has no Catch, so if DATA_DATE is missing its
        ' error reaches the caller.
        AddDataDate()
    End Sub
    ''' <summary>
    ''' Opens the connection itself, so Fill leaves it open. The Finally then closes and disposes it
    ''' whether or not the UPDATE succeeds.
    ''' </summary>
    Private Sub AddDataDate()
        Dim myConnection As New OleDbConnection
        Dim myData As New DataTable
        myConnection.ConnectionString = ValdaviaDBCS
        Try
            myConnection.Open()
            ' The backslash before each slash makes Format emit a literal slash rather than the
            ' current culture's date separator. The statement therefore reads
            ' DATA_DATE=#01/01/2025#, the month-first form that Access date literals expect. Only
            ' the SETTINGS row with ID 1 is changed.
            Dim mySQL = "UPDATE SETTINGS SET DATA_DATE=#" & Format(#1/1/2025#, "MM\/dd\/yyyy") & "# WHERE ID=1"
            Dim myDataAdapter As New OleDbDataAdapter(mySQL, myConnection)
            myDataAdapter.Fill(myData)
            myDataAdapter.Update(myData)
        Finally
            myConnection.Close()
            myConnection.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Adds a PLANNING text column to JOBS with no backfill; errors are swallowed.
    ''' </summary>
    Private Sub UpdateDB260724()
        Dim mySQL As String
        mySQL = "ALTER TABLE JOBS ADD COLUMN PLANNING TEXT(255)"
        Dim myConnection As New OleDbConnection
        Dim myData As New DataTable
        myConnection.ConnectionString = ValdaviaDBCS
        ' Update the connection string. 
        Try
            Dim myDataAdapter As New OleDbDataAdapter(mySQL, myConnection)
            myDataAdapter.Fill(myData)
            myDataAdapter.Update(myData)
        Catch ex As Exception

        End Try
        myConnection.Close()
        myConnection.Dispose()
    End Sub
    ''' <summary>
    ''' Adds BOOKIN_DATE and START_DATE to JOBS, then fills both from the linked order's ORDER_DATE.
    ''' Only the ALTER is inside a Try; an error from either UPDATE propagates to the caller.
    ''' </summary>
    Private Sub UpdateDB060624()
        Dim mySQL As String
        mySQL = "ALTER TABLE JOBS ADD COLUMN BOOKIN_DATE DATE, START_DATE DATE"
        Dim myConnection As New OleDbConnection
        Dim myDataAdapter As OleDbDataAdapter
        Dim myData As New DataTable
        myConnection.ConnectionString = ValdaviaDBCS
        ' Update the connection string. 
        Try
            myDataAdapter = New OleDbDataAdapter(mySQL, myConnection)
            myDataAdapter.Fill(myData)
            myDataAdapter.Update(myData)
        Catch ex As Exception

        End Try
        ' The inner join limits the change to jobs whose ORDER_ID matches an ORDERS.REC_ID with
        ' ORDER_TYPE 'SALES'. All other jobs keep Null in both new columns.
        mySQL = "UPDATE JOBS J
                INNER JOIN ORDERS O ON J.ORDER_ID = O.REC_ID
                SET J.BOOKIN_DATE = O.ORDER_DATE
                WHERE O.ORDER_TYPE = 'SALES';"
        myDataAdapter = New OleDbDataAdapter(mySQL, myConnection)
        myDataAdapter.Fill(myData)
        myDataAdapter.Update(myData)

        ' START_DATE receives ORDER_DATE passed through FORMAT as 'YYYY-MM-DD' text, for example
        ' an order on the third of March gives 'yyyy-03-03'. Because the text carries only the
        ' date, any time of day kept in BOOKIN_DATE is dropped here.
        mySQL = "UPDATE JOBS J
                INNER JOIN ORDERS O ON J.ORDER_ID = O.REC_ID
                SET J.START_DATE = FORMAT(O.ORDER_DATE,'YYYY-MM-DD')
                WHERE O.ORDER_TYPE = 'SALES';"
        myDataAdapter = New OleDbDataAdapter(mySQL, myConnection)
        myDataAdapter.Fill(myData)
        myDataAdapter.Update(myData)

        myConnection.Close()
        myConnection.Dispose()
    End Sub
    ''' <summary>
    ''' Adds EMAILED to DISPATCHED with a default of 0 for rows inserted later, then sets every row
    ''' present at this point to 2. Records that predate the column can therefore be told apart from
    ''' later ones.
    ''' </summary>
    Private Sub UpdateDB160524()
        Dim mySQL As String
        mySQL = "ALTER TABLE DISPATCHED ADD COLUMN EMAILED INTEGER DEFAULT 0"
        Dim myConnection As New OleDbConnection
        Dim myDataAdapter As OleDbDataAdapter
        Dim myData As New DataTable
        myConnection.ConnectionString = ValdaviaDBCS
        ' Update the connection string. 
        Try
            myDataAdapter = New OleDbDataAdapter(mySQL, myConnection)
            myDataAdapter.Fill(myData)
            myDataAdapter.Update(myData)
        Catch ex As Exception

        End Try
        Try
            mySQL = "UPDATE DISPATCHED SET EMAILED=2"
            myDataAdapter = New OleDbDataAdapter(mySQL, myConnection)
            myDataAdapter.Fill(myData)
            myDataAdapter.Update(myData)
        Catch ex As Exception

        End Try
        myConnection.Close()
        myConnection.Dispose()
    End Sub
    ''' <summary>
    ''' Changes the type of the existing NOTES column in SUPPLIED_PRODUCTS to MEMO in place rather
    ''' than adding a column. The connection is opened and closed by Fill alone.
    ''' </summary>
    Private Sub UpdateDB010524()
        Dim mySQL As String
        mySQL = "ALTER TABLE SUPPLIED_PRODUCTS ALTER COLUMN NOTES MEMO"
        Dim myConnection As New OleDbConnection
        Dim myData As New DataTable
        myConnection.ConnectionString = ValdaviaDBCS
        ' Update the connection string. 
        Try
            Dim myDataAdapter As New OleDbDataAdapter(mySQL, myConnection)
            myDataAdapter.Fill(myData)
            myDataAdapter.Update(myData)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Adds NOTELOCK and SHAREDNOTES to SETTINGS in one ALTER, with no backfill; errors are
    ''' swallowed.
    ''' </summary>
    Private Sub UpdateDB010424()
        Dim mySQL As String
        mySQL = "ALTER TABLE SETTINGS ADD COLUMN NOTELOCK TEXT(100), SHAREDNOTES MEMO"
        Dim myConnection As New OleDbConnection
        Dim myData As New DataTable
        myConnection.ConnectionString = ValdaviaDBCS
        ' Update the connection string. 
        Try
            Dim myDataAdapter As New OleDbDataAdapter(mySQL, myConnection)
            myDataAdapter.Fill(myData)
            myDataAdapter.Update(myData)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Adds PRICEDAYS to SETTINGS and sets every existing row to 365, then runs ProductPriceDate
    ''' after its own connection is released.
    ''' </summary>
    Private Sub UpdateDB210324()
        Dim mySQL As String
        mySQL = "ALTER TABLE SETTINGS ADD COLUMN PRICEDAYS INTEGER DEFAULT 0"
        Dim myConnection As New OleDbConnection
        Dim myDataAdapter As OleDbDataAdapter
        Dim myData As New DataTable
        myConnection.ConnectionString = ValdaviaDBCS
        ' Update the connection string. 
        Try
            myDataAdapter = New OleDbDataAdapter(mySQL, myConnection)
            myDataAdapter.Fill(myData)
            myDataAdapter.Update(myData)
        Catch ex As Exception

        End Try
        Try
            mySQL = "UPDATE SETTINGS SET PRICEDAYS=365"
            myDataAdapter = New OleDbDataAdapter(mySQL, myConnection)
            myDataAdapter.Fill(myData)
            myDataAdapter.Update(myData)
        Catch ex As Exception

        End Try
        myConnection.Close()
        myConnection.Dispose()
        ProductPriceDate()
    End Sub
    ''' <summary>
    ''' Adds LAST_PRICE and LAST_PRICED to SUPPLIED_PRODUCTS, then seeds every product with its
    ''' current PRICE and today's date.
    ''' </summary>
    Private Sub ProductPriceDate()
        Dim mySQL As String
        mySQL = "ALTER TABLE SUPPLIED_PRODUCTS ADD COLUMN LAST_PRICE CURRENCY, LAST_PRICED DATE"
        Dim myConnection As New OleDbConnection
        Dim myDataAdapter As OleDbDataAdapter
        Dim myData As New DataTable
        myConnection.ConnectionString = ValdaviaDBCS
        ' Update the connection string. 
        Try
            myDataAdapter = New OleDbDataAdapter(mySQL, myConnection)
            myDataAdapter.Fill(myData)
            myDataAdapter.Update(myData)
        Catch ex As Exception

        End Try
        Try
            ' The invariant culture's date separator is '/', so the literal is two-digit month,
            ' two-digit day, four-digit year whatever the machine's regional settings. There is no
            ' WHERE clause, so every row is overwritten each time this runs.
            mySQL = "UPDATE SUPPLIED_PRODUCTS SET LAST_PRICE=PRICE, LAST_PRICED=#" & Now().ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# "
            myDataAdapter = New OleDbDataAdapter(mySQL, myConnection)
            myDataAdapter.Fill(myData)
            myDataAdapter.Update(myData)
        Catch ex As Exception

        End Try
        myConnection.Close()
        myConnection.Dispose()
    End Sub
    ''' <summary>
    ''' Runs three independently guarded steps: five flag columns on CONTACTS, zeroing those flags,
    ''' and two text columns on PARTS.
    ''' </summary>
    Private Sub UpdateDB250224()
        Dim mySQL As String
        mySQL = "ALTER TABLE CONTACTS ADD COLUMN QUOTE INTEGER DEFAULT 0, ORDCON INTEGER DEFAULT 0, CERTIFICATE INTEGER DEFAULT 0, DISPATCH INTEGER DEFAULT 0, INVOICE INTEGER DEFAULT 0 "
        Dim myConnection As New OleDbConnection
        Dim myDataAdapter As OleDbDataAdapter
        Dim myData As New DataTable
        myConnection.ConnectionString = ValdaviaDBCS
        ' Update the connection string. 
        Try
            myDataAdapter = New OleDbDataAdapter(mySQL, myConnection)
            myDataAdapter.Fill(myData)
            myDataAdapter.Update(myData)
        Catch ex As Exception

        End Try
        Try
            mySQL = "UPDATE CONTACTS SET QUOTE=0, ORDCON=0, CERTIFICATE=0, DISPATCH=0, INVOICE=0"
            myDataAdapter = New OleDbDataAdapter(mySQL, myConnection)
            myDataAdapter.Fill(myData)
            myDataAdapter.Update(myData)
        Catch ex As Exception

        End Try
        ' This step has its own Try, so a failure in the CONTACTS steps does not keep PRETREAT and
        ' PACKING from being added to PARTS.
        Try
            mySQL = "ALTER TABLE PARTS ADD COLUMN PRETREAT TEXT(255), PACKING TEXT(255)"
            myDataAdapter = New OleDbDataAdapter(mySQL, myConnection)
            myDataAdapter.Fill(myData)
            myDataAdapter.Update(myData)
        Catch ex As Exception

        End Try
        myConnection.Close()
        myConnection.Dispose()
    End Sub
    ''' <summary>
    ''' Adds DATE_REC to ORDERS and DATE_RFQ to QUOTATIONS, each followed by a backfill from another
    ''' date column on the same row. Each UPDATE must come after its ALTER; until the column exists,
    ''' the UPDATE fails and the error is ignored.
    ''' </summary>
    Private Sub UpdateDB281023()
        Dim mySQL As String
        mySQL = "ALTER TABLE ORDERS ADD COLUMN DATE_REC DATE "
        Dim myConnection As New OleDbConnection
        Dim myDataAdapter As OleDbDataAdapter
        Dim myData As New DataTable
        myConnection.ConnectionString = ValdaviaDBCS
        ' Update the connection string. 
        Try
            myDataAdapter = New OleDbDataAdapter(mySQL, myConnection)
            myDataAdapter.Fill(myData)
            myDataAdapter.Update(myData)
        Catch ex As Exception

        End Try
        Try
            ' Copies row by row, so an order whose DATE_REQ is Null also gets Null in DATE_REC.
            mySQL = "UPDATE ORDERS SET DATE_REC=DATE_REQ"
            myDataAdapter = New OleDbDataAdapter(mySQL, myConnection)
            myDataAdapter.Fill(myData)
            myDataAdapter.Update(myData)
        Catch ex As Exception

        End Try
        Try
            mySQL = "ALTER TABLE QUOTATIONS ADD COLUMN DATE_RFQ DATE "
            myDataAdapter = New OleDbDataAdapter(mySQL, myConnection)
            myDataAdapter.Fill(myData)
            myDataAdapter.Update(myData)
        Catch ex As Exception

        End Try
        Try
            mySQL = "UPDATE QUOTATIONS SET DATE_RFQ=QUOTE_DATE"
            myDataAdapter = New OleDbDataAdapter(mySQL, myConnection)
            myDataAdapter.Fill(myData)
            myDataAdapter.Update(myData)
        Catch ex As Exception

        End Try
        myConnection.Close()
        myConnection.Dispose()
    End Sub
    ''' <summary>
    ''' Adds VAL3 to REFERENCE_TABLE and sets it to 0, then runs six follow-on steps in sequence,
    ''' each using its own connection.
    ''' </summary>
    Private Sub UpdateDB310323()
        Dim mySQL As String
        mySQL = "ALTER TABLE REFERENCE_TABLE ADD COLUMN VAL3 SINGLE DEFAULT 0"
        Dim myConnection As New OleDbConnection
        Dim myDataAdapter As OleDbDataAdapter
        Dim myData As New DataTable
        myConnection.ConnectionString = ValdaviaDBCS
        ' Update the connection string. 
        Try
            myDataAdapter = New OleDbDataAdapter(mySQL, myConnection)
            myDataAdapter.Fill(myData)
            myDataAdapter.Update(myData)
        Catch ex As Exception

        End Try
        Try
            mySQL = "UPDATE REFERENCE_TABLE SET VAL3=0"
            myDataAdapter = New OleDbDataAdapter(mySQL, myConnection)
            myDataAdapter.Fill(myData)
            myDataAdapter.Update(myData)
        Catch ex As Exception

        End Try
        ' The order matters for Add90Days, which writes EXP_DATE, a column AddQuoteFields creates.
        ' Running it earlier would make its UPDATE fail silently.
        UpdateJobPremium()
        AddQuotationSetting()
        AddQuoteFields()
        AddPriceBookFields()
        ConvertPriceBook()
        Add90Days()
    End Sub
    ''' <summary>
    ''' Adds three SINGLE columns to JOBS and sets them to 0. It then calls
    ''' RemovePriceBookIDDelPOids, which writes into DEL_FROM_ORD and so must follow this ALTER.
    ''' </summary>
    Private Sub UpdateJobPremium()
        Dim mySQL As String
        ' The multi-line literal carries its line breaks and indentation into the SQL, where the
        ' parser reads them as whitespace between the column definitions.
        mySQL = "ALTER TABLE JOBS ADD COLUMN PREMIUM SINGLE DEFAULT 0, 
                                STANDARD SINGLE DEFAULT 0,
                                DEL_FROM_ORD SINGLE DEFAULT 0"
        Dim myConnection As New OleDbConnection
        Dim myDataAdapter As OleDbDataAdapter
        Dim myData As New DataTable
        myConnection.ConnectionString = ValdaviaDBCS
        ' Update the connection string. 
        Try
            myDataAdapter = New OleDbDataAdapter(mySQL, myConnection)
            myDataAdapter.Fill(myData)
            myDataAdapter.Update(myData)
        Catch ex As Exception

        End Try
        Try
            mySQL = "UPDATE JOBS SET PREMIUM=0, STANDARD=0, DEL_FROM_ORD=0"
            myDataAdapter = New OleDbDataAdapter(mySQL, myConnection)
            myDataAdapter.Fill(myData)
            myDataAdapter.Update(myData)
        Catch ex As Exception

        End Try
        RemovePriceBookIDDelPOids()
    End Sub
    Private Sub RemovePriceBookIDDelPOids()
        Dim mySQL As String
        ' Matches jobs whose DELAYED text starts with the 7 characters 'DELETED'. For example, a
        ' job with PRICE_BOOK_ID 42 ends with DEL_FROM_ORD 42 and PRICE_BOOK_ID 0. Jobs with a
        ' Null DELAYED do not match. A second run copies the now-zero PRICE_BOOK_ID into
        ' DEL_FROM_ORD.
        mySQL = "update jobs set del_from_ord=price_book_id, price_book_id=0 where left(delayed,7)='DELETED'"
        Dim myConnection As New OleDbConnection
        Dim myData As New DataTable
        myConnection.ConnectionString = ValdaviaDBCS
        ' Update the connection string. 
        Try
            Dim myDataAdapter As New OleDbDataAdapter(mySQL, myConnection)
            myDataAdapter.Fill(myData)
            myDataAdapter.Update(myData)
        Catch ex As Exception

        End Try

        myConnection.Close()
        myConnection.Dispose()
    End Sub
    ''' <summary>
    ''' Adds QUOTEDAYS to SETTINGS and gives every existing row the value 90.
    ''' </summary>
    Private Sub AddQuotationSetting()
        Dim mySQL As String
        mySQL = "ALTER TABLE SETTINGS ADD COLUMN QUOTEDAYS INTEGER DEFAULT 0"
        Dim myConnection As New OleDbConnection
        Dim myDataAdapter As OleDbDataAdapter
        Dim myData As New DataTable
        myConnection.ConnectionString = ValdaviaDBCS
        ' Update the connection string. 
        Try
            myDataAdapter = New OleDbDataAdapter(mySQL, myConnection)
            myDataAdapter.Fill(myData)
            myDataAdapter.Update(myData)
        Catch ex As Exception

        End Try
        Try
            mySQL = "UPDATE SETTINGS SET QUOTEDAYS=90"
            myDataAdapter = New OleDbDataAdapter(mySQL, myConnection)
            myDataAdapter.Fill(myData)
            myDataAdapter.Update(myData)
        Catch ex As Exception

        End Try
        myConnection.Close()
        myConnection.Dispose()
    End Sub
    ''' <summary>
    ''' Adds EXP_DATE to QUOTATIONS and leaves it empty; Add90Days, called later from
    ''' UpdateDB310323, fills it.
    ''' </summary>
    Private Sub AddQuoteFields()
        Dim mySQL As String
        mySQL = "ALTER TABLE QUOTATIONS ADD COLUMN EXP_DATE DATE"
        Dim myConnection As New OleDbConnection
        Dim myData As New DataTable
        myConnection.ConnectionString = ValdaviaDBCS
        ' Update the connection string. 
        Try
            Dim myDataAdapter As New OleDbDataAdapter(mySQL, myConnection)
            myDataAdapter.Fill(myData)
            myDataAdapter.Update(myData)
        Catch ex As Exception

        End Try

        myConnection.Close()
        myConnection.Dispose()
    End Sub
    Private Sub Add90Days()
        Dim mySQL As String
        ' Each quotation's EXP_DATE becomes QUOTE_DATE plus 90 days, formatted as 'yyyy-MM-dd'
        ' text and stored in the DATE column. For example, a quote dated 1 January in a non-leap
        ' year expires on 1 April. A Null QUOTE_DATE gives Null, and every row is recomputed on
        ' each run.
        mySQL = "UPDATE QUOTATIONS SET EXP_DATE=format(DATEADD('d',90,QUOTE_DATE),'yyyy-MM-dd')"
        Dim myConnection As New OleDbConnection
        Dim myData As New DataTable
        myConnection.ConnectionString = ValdaviaDBCS
        ' Update the connection string. 
        Try
            Dim myDataAdapter As New OleDbDataAdapter(mySQL, myConnection)
            myDataAdapter.Fill(myData)
            myDataAdapter.Update(myData)
        Catch ex As Exception

        End Try

        myConnection.Close()
        myConnection.Dispose()
    End Sub
    ''' <summary>
    ''' Adds JOB_ID to PRICE_BOOK and sets it to 0 on every row. UpdateDB310323 runs this step just
    ''' before ConvertPriceBook.
    ''' </summary>
    Private Sub AddPriceBookFields()
        Dim mySQL As String
        mySQL = "ALTER TABLE PRICE_BOOK ADD COLUMN JOB_ID INTEGER DEFAULT 0"
        Dim myConnection As New OleDbConnection
        Dim myDataAdapter As OleDbDataAdapter
        Dim myData As New DataTable
        myConnection.ConnectionString = ValdaviaDBCS
        ' Update the connection string. 
        Try
            myDataAdapter = New OleDbDataAdapter(mySQL, myConnection)
            myDataAdapter.Fill(myData)
            myDataAdapter.Update(myData)
        Catch ex As Exception

        End Try
        Try
            mySQL = "UPDATE PRICE_BOOK SET JOB_ID=0"
            myDataAdapter = New OleDbDataAdapter(mySQL, myConnection)
            myDataAdapter.Fill(myData)
            myDataAdapter.Update(myData)
        Catch ex As Exception

        End Try
        myConnection.Close()
        myConnection.Dispose()
    End Sub
End Class
