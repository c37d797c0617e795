' Schema and data migrations for the application's database, written as private methods of the
' main form. Each method builds its own OleDb connection from ValdaviaDBCS and runs one or more
' SQL statements through an OleDbDataAdapter's Fill. Typically an ALTER TABLE comes first,
' followed by UPDATEs that fill in the new columns, and then the connection is closed and
' disposed. None of these methods checks or records whether it has already run, so calling one
' twice repeats its DDL. Two methods chain to another: UpdateDB290122 ends by calling
' AddUserEmailAddressField, and CheckLastUpdate calls UpdateDB250518 when its probe query fails.
Imports ADODB
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports System.Windows.Forms.VisualStyles.VisualStyleElement

Partial Public Class mdiValdavia
    Inherits System.Windows.Forms.Form

#Region " Data Updates "
    ''' <summary>
    ''' Links price book rows to the job that uses the same part at the same price. Any error is
    ''' swallowed, so a failed run leaves price_book unchanged and gives no sign to the caller.
    ''' </summary>
    Private Sub ConvertPriceBook()
        Dim strSQL As String
        ' Only jobs with order_id above 0 take part; a price book row with no matching part and
        ' price keeps whatever job_id it already had.
        strSQL = "update price_book inner join jobs 
                on price_book.part_id=jobs.part_id
                set price_book.job_id=jobs.rec_id where jobs.price=price_book.price and jobs.order_id>0;  "

        Dim cnData As New OleDb.OleDbConnection
        Dim dtData As New DataTable
        ' enable connection to the database
        cnData.ConnectionString = ValdaviaDBCS

        Try
            ' The adapter is used as a command runner: Fill opens the closed connection, executes
            ' the SelectCommand text and closes it again, so a non-query statement runs once here
            ' and dtData receives no rows.
            Dim ocmd As New OleDb.OleDbDataAdapter(strSQL, cnData)
            ocmd.Fill(dtData)
            ' With no rows loaded there are no changed rows for Update to send, so this call adds
            ' no database work of its own.
            ocmd.Update(dtData)
        Catch ex As Exception
        End Try
        cnData.Close()
        cnData.Dispose()
    End Sub
    ''' <summary>
    ''' Changes ORDERED_ITEMS.STOCKED to a SINGLE and then turns every positive STOCKED value into
    ''' the row's full ITEM_QTY.
    ''' </summary>
    Private Sub UpdateDB230322()
        Dim strSQL As String
        strSQL = "ALTER TABLE ORDERED_ITEMS ALTER COLUMN STOCKED SINGLE;"

        Dim cnData As New OleDb.OleDbConnection
        Dim dtData As New DataTable
        ' enable connection to the database
        cnData.ConnectionString = ValdaviaDBCS

        Try
            Dim ocmd As New OleDb.OleDbDataAdapter(strSQL, cnData)
            ocmd.Fill(dtData)
            ocmd.Update(dtData)
        Catch ex As Exception
        End Try

        ' Wrapped in its own Try, so the data step still runs when the ALTER above fails, for
        ' example when the column already has the new type.
        Try
            ' Example: a row with STOCKED 1 and ITEM_QTY 5 becomes 5, a row with STOCKED 0 stays
            ' 0, and a Null STOCKED fails the comparison and stays Null.
            strSQL = "UPDATE ORDERED_ITEMS SET STOCKED=ITEM_QTY WHERE STOCKED>0"
            Dim ocmd As New OleDb.OleDbDataAdapter(strSQL, cnData)
            ocmd.Fill(dtData)
            ocmd.Update(dtData)
        Catch ex As Exception
        End Try

        cnData.Close()
        cnData.Dispose()

    End Sub
    ''' <summary>
    ''' Adds the email and PDF printer settings to SETTINGS, seeds them on the row with ID 1, and
    ''' then adds the user email column.
    ''' </summary>
    Private Sub UpdateDB290122()
        Dim strSQL As String
        strSQL = "ALTER TABLE SETTINGS ADD COLUMN DEFAULT_EMAIL TEXT(255), EMAIL_SERVER TEXT(255), EMAIL_UN TEXT(255), EMAIL_PW TEXT(255), EMAIL_PORT INTEGER, CC_EMAIL TEXT(255), BCC_EMAIL TEXT(255), TEST_EMAIL TEXT(255), PDF_PRINTER TEXT(255), EMAIL_SETTINGS TEXT(255), PDF_TIME SINGLE "

        Dim cnData As New OleDb.OleDbConnection
        Dim dtData As New DataTable
        ' enable connection to the database
        cnData.ConnectionString = ValdaviaDBCS

        ' This ALTER is not in a Try, so if it fails the exception leaves the method and neither
        ' the seeding UPDATE nor AddUserEmailAddressField runs.
        Dim ocmd As New OleDb.OleDbDataAdapter(strSQL, cnData)
        ocmd.Fill(dtData)
        ocmd.Update(dtData)

        Try
            ' OleDb binds the ? placeholder by position, not by the @ name given below, so
            ' PDF_PRINTER receives the first and only parameter. Only the SETTINGS row with ID 1
            ' is seeded; other rows keep Null in the new columns.
            strSQL = "UPDATE SETTINGS SET EMAIL_PORT = 587, PDF_PRINTER=?, PDF_TIME=3500, EMAIL_SETTINGS='00000000' WHERE ID =1"
            Dim pcmd As New OleDb.OleDbDataAdapter(strSQL, cnData)
            ' A Nothing PDFPrinterName is passed as an empty string rather than as a null
            ' parameter value.
            pcmd.SelectCommand.Parameters.AddWithValue("@PDF_PRINTER", If(PDFPrinterName, ""))
            pcmd.Fill(dtData)
            pcmd.Update(dtData)
        Catch ex As Exception
        End Try

        cnData.Close()
        cnData.Dispose()

        ' Runs only after the SETTINGS changes, because an exception from the first ALTER skips
        ' this call.
        AddUserEmailAddressField()
    End Sub
    ''' <summary>
    ''' Adds USER_EMAIL to USERS; a failure here goes back to the caller unhandled.
    ''' </summary>
    Private Sub AddUserEmailAddressField()
        Dim strSQL As String
        strSQL = "ALTER TABLE USERS ADD COLUMN USER_EMAIL TEXT(255)  "

        Dim cnData As New OleDb.OleDbConnection
        Dim dtData As New DataTable
        ' enable connection to the database
        cnData.ConnectionString = ValdaviaDBCS

        Dim ocmd As New OleDb.OleDbDataAdapter(strSQL, cnData)
        ocmd.Fill(dtData)
        ocmd.Update(dtData)

        cnData.Close()
        cnData.Dispose()

    End Sub
    ''' <summary>
    ''' Adds a HIDE flag to SUPPLIED_PRODUCTS and sets it to 0 on every row.
    ''' </summary>
    Private Sub UpdateDB311021()
        Dim strSQL As String
        strSQL = "ALTER TABLE SUPPLIED_PRODUCTS ADD COLUMN HIDE SINGLE DEFAULT 0  "

        Dim cnData As New OleDb.OleDbConnection
        Dim dtData As New DataTable
        ' enable connection to the database
        cnData.ConnectionString = ValdaviaDBCS

        Dim ocmd As New OleDb.OleDbDataAdapter(strSQL, cnData)
        ocmd.Fill(dtData)
        ocmd.Update(dtData)

        Try
            ' Every existing row is written explicitly, so rows that existed before the column was
            ' added hold 0 instead of depending on the column default.
            strSQL = "UPDATE SUPPLIED_PRODUCTS SET HIDE = 0  "
            Dim pcmd As New OleDb.OleDbDataAdapter(strSQL, cnData)
            pcmd.Fill(dtData)
            pcmd.Update(dtData)
        Catch ex As Exception
        End Try

        cnData.Close()
        cnData.Dispose()
    End Sub
    ''' <summary>
    ''' Creates the SYSTEMCHECK table with an autonumber primary key, a timestamp that defaults to
    ''' the current time, and three numeric value slots.
    ''' </summary>
    Private Sub UpdateDB160421()
        Dim strSQL As String
        Dim cnData As New OleDb.OleDbConnection
        Dim dtData As New DataTable
        ' enable connection to the database
        cnData.ConnectionString = ValdaviaDBCS
        ' The connection is opened here, so Fill leaves it open and the Finally block below is
        ' what closes it.
        cnData.Open()

        strSQL = "CREATE TABLE SYSTEMCHECK (ID COUNTER CONSTRAINT PrimaryKey PRIMARY KEY, CDATE DATE DEFAULT NOW(), WORKSTATION TEXT(255), DBPATH TEXT(255), CUSER TEXT(255), CDATA MEMO, VAL1 SINGLE DEFAULT 0, VAL2 SINGLE DEFAULT 0, VAL3 SINGLE DEFAULT 0);"

        Try
            Dim ocmd As New OleDb.OleDbDataAdapter(strSQL, cnData)
            ocmd.Fill(dtData)
            ocmd.Update(dtData)
        Finally
            cnData.Close()
            cnData.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Adds M_WAL and M_WAD to PARTS and zeroes them on every row; if the ALTER fails, the
    ''' exception goes back to the caller and the zeroing is skipped.
    ''' </summary>
    Private Sub UpdateDB250121()
        Dim strSQL As String
        strSQL = "ALTER TABLE PARTS ADD COLUMN M_WAL SINGLE DEFAULT 0, M_WAD SINGLE DEFAULT 0 "

        Dim cnData As New OleDb.OleDbConnection
        Dim dtData As New DataTable
        ' enable connection to the database
        cnData.ConnectionString = ValdaviaDBCS

        Dim ocmd As New OleDb.OleDbDataAdapter(strSQL, cnData)
        ocmd.Fill(dtData)
        ocmd.Update(dtData)

        Try
            strSQL = "UPDATE PARTS SET M_WAL = 0, M_WAD = 0 "
            Dim pcmd As New OleDb.OleDbDataAdapter(strSQL, cnData)
            pcmd.Fill(dtData)
            pcmd.Update(dtData)
        Catch ex As Exception
        End Try

        cnData.Close()
        cnData.Dispose()
    End Sub
    ''' <summary>
    ''' Adds several measure and cost columns to PARTS and zeroes the numeric ones on every existing
    ''' row.
    ''' </summary>
    Private Sub UpdateDB171220()
        Dim strSQL As String
        strSQL = "ALTER TABLE PARTS ADD COLUMN M_DAL SINGLE DEFAULT 0, M_DAD SINGLE DEFAULT 0, M_RAL SINGLE DEFAULT 0, M_RAD SINGLE DEFAULT 0, M_TAL SINGLE DEFAULT 0, M_TAD SINGLE DEFAULT 0, COST SINGLE DEFAULT 0, SUBCOST SINGLE DEFAULT 0, COST_NOTE TEXT(100), SUB_NOTE TEXT(100) "

        Dim cnData As New OleDb.OleDbConnection
        Dim dtData As New DataTable
        ' enable connection to the database
        cnData.ConnectionString = ValdaviaDBCS

        Dim ocmd As New OleDb.OleDbDataAdapter(strSQL, cnData)
        ocmd.Fill(dtData)
        ocmd.Update(dtData)

        Try
            ' COST_NOTE and SUB_NOTE are text columns and are left out here, so existing parts
            ' keep Null in them.
            strSQL = "UPDATE PARTS SET M_DAL = 0, M_DAD = 0, M_RAL = 0, M_RAD = 0, M_TAL = 0, M_TAD = 0, COST = 0, SUBCOST = 0 "
            Dim pcmd As New OleDb.OleDbDataAdapter(strSQL, cnData)
            pcmd.Fill(dtData)
            pcmd.Update(dtData)
        Catch ex As Exception
        End Try

        cnData.Close()
        cnData.Dispose()
    End Sub
    ''' <summary>
    ''' Adds four memo columns to SETTINGS. The whole body is in one Try with an empty Catch, so any
    ''' failure, including a column that already exists, is silent.
    ''' </summary>
    Private Sub UpdateDB271020()
        Try
            Dim strSQL As String
            strSQL = "ALTER TABLE SETTINGS ADD COLUMN QUOTEEMAIL MEMO, DELIVERYEMAIL MEMO, CERTIFICATEEMAIL MEMO, PURCHASEEMAIL MEMO   "

            Dim cnData As New OleDb.OleDbConnection
            Dim dtData As New DataTable
            ' enable connection to the database
            cnData.ConnectionString = ValdaviaDBCS

            Dim ocmd As New OleDb.OleDbDataAdapter(strSQL, cnData)
            ocmd.Fill(dtData)
            ocmd.Update(dtData)

            cnData.Close()
            cnData.Dispose()

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Rewrites DCODE only where it equals this exact value; every other value is left alone, and
    ''' if no row matches, nothing changes.
    ''' </summary>
    Private Sub UpdateDB231020()
        Dim strSQL As String
        strSQL = "UPDATE SETTINGS SET DCODE='pre01165708' WHERE DCODE='unk01165708'"

        Dim cnData As New OleDb.OleDbConnection
        Dim dtData As New DataTable
        ' enable connection to the database
        cnData.ConnectionString = ValdaviaDBCS

        Dim ocmd As New OleDb.OleDbDataAdapter(strSQL, cnData)
        ocmd.Fill(dtData)
        ocmd.Update(dtData)

        cnData.Close()
        cnData.Dispose()
    End Sub
    ''' <summary>
    ''' Adds M_JAL and M_JAD to PARTS and zeroes them; the zeroing runs only if the unguarded ALTER
    ''' succeeds.
    ''' </summary>
    Private Sub UpdateDB201020()
        Dim strSQL As String

        strSQL = "ALTER TABLE PARTS ADD COLUMN M_JAL SINGLE DEFAULT 0, M_JAD SINGLE DEFAULT 0 "

        Dim cnData As New OleDb.OleDbConnection
        Dim dtData As New DataTable
        ' enable connection to the database
        cnData.ConnectionString = ValdaviaDBCS

        Dim ocmd As New OleDb.OleDbDataAdapter(strSQL, cnData)
        ocmd.Fill(dtData)
        ocmd.Update(dtData)

        Try
            strSQL = "UPDATE PARTS SET M_JAL = 0, M_JAD = 0 "
            Dim pcmd As New OleDb.OleDbDataAdapter(strSQL, cnData)
            pcmd.Fill(dtData)
            pcmd.Update(dtData)
        Catch ex As Exception
        End Try

        cnData.Close()
        cnData.Dispose()

    End Sub
    ''' <summary>
    ''' Replaces DCODE on the SETTINGS row with ID 1 by DCodeCoy followed by an eight-digit day and
    ''' time stamp.
    ''' </summary>
    Private Sub UpdateDB170820()
        Dim strSQL As String
        Dim dstring As String
        ' Example: running on the 5th at 14:07:09 gives "05140709", and the resulting DCODE is
        ' DCodeCoy & "05140709". The month and year are not included.
        dstring = Format(Now, "ddHHmmss")
        strSQL = "UPDATE SETTINGS SET DCODE=? WHERE ID=1"

        Dim cnData As New OleDb.OleDbConnection
        Dim daData As New OleDb.OleDbDataAdapter
        Dim dtData As New DataTable
        ' enable connection to the database
        cnData.ConnectionString = ValdaviaDBCS

        Dim ocmd As New OleDb.OleDbDataAdapter(strSQL, cnData)
        ocmd.SelectCommand.Parameters.AddWithValue("@DCODE", DCodeCoy & dstring)
        ocmd.Fill(dtData)
        ocmd.Update(dtData)

        cnData.Close()
        cnData.Dispose()

    End Sub
    ''' <summary>
    ''' Adds nine numeric columns to PARTS and zeroes all of them on existing rows; the zeroing runs
    ''' only if the ALTER succeeds.
    ''' </summary>
    Private Sub UpdateDB270720()
        Dim strSQL As String
        strSQL = "ALTER TABLE PARTS ADD COLUMN A_VSA SINGLE DEFAULT 0, A_ISA SINGLE DEFAULT 0, A_MSA SINGLE DEFAULT 0, M_SAL SINGLE DEFAULT 0, M_FAL SINGLE DEFAULT 0, M_MAL SINGLE DEFAULT 0, M_SAD SINGLE DEFAULT 0, M_FAD SINGLE DEFAULT 0, M_MAD SINGLE DEFAULT 0 "

        Dim cnData As New OleDb.OleDbConnection
        Dim dtData As New DataTable
        ' enable connection to the database
        cnData.ConnectionString = ValdaviaDBCS

        Dim ocmd As New OleDb.OleDbDataAdapter(strSQL, cnData)
        ocmd.Fill(dtData)
        ocmd.Update(dtData)

        Try
            strSQL = "UPDATE PARTS SET A_VSA = 0, A_ISA = 0, A_MSA = 0, M_SAL = 0, M_FAL = 0, M_MAL = 0, M_SAD = 0, M_FAD = 0, M_MAD = 0 "
            Dim pcmd As New OleDb.OleDbDataAdapter(strSQL, cnData)
            pcmd.Fill(dtData)
            pcmd.Update(dtData)
        Catch ex As Exception
        End Try

        cnData.Close()
        cnData.Dispose()
    End Sub
    ''' <summary>
    ''' Adds ON_HOLD to JOBS and sets it to 0 on every job.
    ''' </summary>
    Private Sub UpdateDB140420()
        Dim strSQL As String
        strSQL = "ALTER TABLE JOBS ADD COLUMN ON_HOLD INTEGER DEFAULT 0"

        Dim cnData As New OleDb.OleDbConnection
        Dim dtData As New DataTable
        ' enable connection to the database
        cnData.ConnectionString = ValdaviaDBCS

        Dim ocmd As New OleDb.OleDbDataAdapter(strSQL, cnData)
        ocmd.Fill(dtData)
        ocmd.Update(dtData)

        Try
            strSQL = "UPDATE JOBS SET ON_HOLD=0 "
            Dim scmd As New OleDb.OleDbDataAdapter(strSQL, cnData)
            scmd.Fill(dtData)
            scmd.Update(dtData)
        Catch ex As Exception
        End Try

        cnData.Close()
        cnData.Dispose()

    End Sub
    ''' <summary>
    ''' Adds an ATTCODE to REFERENCE_TABLE and classifies existing DOCUMENT rows. Legacy NCR
    ''' DOCUMENT rows are folded into the DOCUMENT type.
    ''' </summary>
    Private Sub UpdateDB040420()

        Dim strSQL As String
        strSQL = "ALTER TABLE REFERENCE_TABLE ADD COLUMN ATTCODE TEXT(16) "

        Dim cnData As New OleDb.OleDbConnection
        Dim dtData As New DataTable
        ' enable connection to the database
        cnData.ConnectionString = ValdaviaDBCS

        Dim ocmd As New OleDb.OleDbDataAdapter(strSQL, cnData)
        ocmd.Fill(dtData)
        ocmd.Update(dtData)

        Try
            ' Runs before the PART step, so a DOCUMENT row with both JOB_ID and PART_ID above 0 is
            ' first marked JOB and then overwritten to PART.
            strSQL = "UPDATE REFERENCE_TABLE SET ATTCODE='JOB' WHERE REF_TYPE='DOCUMENT' AND JOB_ID>0 "
            Dim scmd As New OleDb.OleDbDataAdapter(strSQL, cnData)
            scmd.Fill(dtData)
            scmd.Update(dtData)
        Catch ex As Exception
        End Try

        Try
            ' Rows of type 'NCR DOCUMENT' do not match here because the type filter requires
            ' 'DOCUMENT'; they are handled by the next step.
            strSQL = "UPDATE REFERENCE_TABLE SET ATTCODE='PART' WHERE REF_TYPE='DOCUMENT' AND PART_ID>0 "
            Dim pcmd As New OleDb.OleDbDataAdapter(strSQL, cnData)
            pcmd.Fill(dtData)
            pcmd.Update(dtData)
        Catch ex As Exception
        End Try

        Try
            ' Example: an 'NCR DOCUMENT' row with PART_ID 42 ends up as a DOCUMENT with ATTCODE
            ' 'NCR', REC_ID 42 and PART_ID 0. NCR rows with PART_ID 0 or less are left untouched.
            strSQL = "UPDATE REFERENCE_TABLE SET ATTCODE='NCR', REF_TYPE='DOCUMENT', REC_ID=PART_ID, PART_ID=0 WHERE REF_TYPE='NCR DOCUMENT' AND PART_ID>0 "
            Dim xcmd As New OleDb.OleDbDataAdapter(strSQL, cnData)
            xcmd.Fill(dtData)
            xcmd.Update(dtData)
        Catch ex As Exception
        End Try

        cnData.Close()
        cnData.Dispose()
    End Sub
    ''' <summary>
    ''' Adds ACC_CRITERIA to COMPANIES; if the ALTER fails, the exception goes back to the caller.
    ''' </summary>
    Private Sub UpdateDB311219()
        Dim strSQL As String
        strSQL = "ALTER TABLE COMPANIES ADD COLUMN ACC_CRITERIA TEXT(255) "

        Dim cnData As New OleDb.OleDbConnection
        Dim dtData As New DataTable
        ' enable connection to the database
        cnData.ConnectionString = ValdaviaDBCS

        Dim ocmd As New OleDb.OleDbDataAdapter(strSQL, cnData)
        ocmd.Fill(dtData)
        ocmd.Update(dtData)

        cnData.Close()
        cnData.Dispose()
    End Sub
    ''' <summary>
    ''' Adds REVIEW_DAYS to PARTS and sets it to 0 on every existing part.
    ''' </summary>
    Private Sub UpdateDB071119()
        Dim strSQL As String
        strSQL = "ALTER TABLE PARTS ADD COLUMN REVIEW_DAYS INTEGER DEFAULT 0 "

        Dim cnData As New OleDb.OleDbConnection
        Dim dtData As New DataTable
        ' enable connection to the database
        cnData.ConnectionString = ValdaviaDBCS

        Dim ocmd As New OleDb.OleDbDataAdapter(strSQL, cnData)
        ocmd.Fill(dtData)
        ocmd.Update(dtData)

        Try
            strSQL = "UPDATE PARTS SET REVIEW_DAYS=0 "
            Dim pcmd As New OleDb.OleDbDataAdapter(strSQL, cnData)
            pcmd.Fill(dtData)
            pcmd.Update(dtData)
        Catch ex As Exception
        End Try

        cnData.Close()
        cnData.Dispose()

    End Sub
    ''' <summary>
    ''' Adds RELEASE_TEXT to CERTIFICATES, with no data step.
    ''' </summary>
    Private Sub UpdateDB181019()
        Dim strSQL As String
        strSQL = "ALTER TABLE CERTIFICATES ADD COLUMN RELEASE_TEXT TEXT(128)"

        Dim cnData As New OleDb.OleDbConnection
        Dim dtData As New DataTable
        ' enable connection to the database
        cnData.ConnectionString = ValdaviaDBCS

        Dim ocmd As New OleDb.OleDbDataAdapter(strSQL, cnData)
        ocmd.Fill(dtData)
        ocmd.Update(dtData)

        cnData.Close()
        cnData.Dispose()
    End Sub
    ''' <summary>
    ''' Adds signature and stamp columns to USERS and then to CERTIFICATES, and a username column to
    ''' CERTIFICATES.
    ''' </summary>
    Private Sub UpdateDB041019()
        Dim strSQL As String
        strSQL = "ALTER TABLE USERS ADD COLUMN SIGNATURE TEXT(255), STAMP TEXT(255)"

        Dim cnData As New OleDb.OleDbConnection
        Dim dtData As New DataTable
        ' enable connection to the database
        cnData.ConnectionString = ValdaviaDBCS

        Dim ocmd As New OleDb.OleDbDataAdapter(strSQL, cnData)
        ocmd.Fill(dtData)
        ocmd.Update(dtData)

        ' Runs only if the USERS ALTER succeeded, since neither statement is guarded, so a failure
        ' there leaves CERTIFICATES unchanged.
        strSQL = "ALTER TABLE CERTIFICATES ADD COLUMN USERNAME TEXT(64), SIGNATURE TEXT(100), STAMP TEXT(100)"
        Dim pcmd As New OleDb.OleDbDataAdapter(strSQL, cnData)
        pcmd.Fill(dtData)
        pcmd.Update(dtData)


        cnData.Close()
        cnData.Dispose()
    End Sub
    ''' <summary>
    ''' Changes FINISH_DESC to TEXT(200); there is no data step.
    ''' </summary>
    Private Sub UpdateDB240819()
        Dim strSQL As String
        strSQL = "ALTER TABLE FINISH ALTER COLUMN FINISH_DESC TEXT(200)"

        Dim cnData As New OleDb.OleDbConnection
        Dim dtData As New DataTable
        ' enable connection to the database
        cnData.ConnectionString = ValdaviaDBCS

        Dim ocmd As New OleDb.OleDbDataAdapter(strSQL, cnData)
        ocmd.Fill(dtData)
        ocmd.Update(dtData)

        cnData.Close()
        cnData.Dispose()
    End Sub
    ''' <summary>
    ''' Adds a PRG column to JOBS, backfills it from completion state, and fills missing settings
    ''' strings on COMPANIES and PARTS.
    ''' </summary>
    Private Sub UpdateDB150819()
        Try
            Dim strSQL As String
            strSQL = "ALTER TABLE JOBS ADD COLUMN PRG INTEGER DEFAULT 0"

            Dim cnData As New OleDb.OleDbConnection
            Dim dtData As New DataTable
            ' enable connection to the database
            cnData.ConnectionString = ValdaviaDBCS

            Dim ocmd As New OleDb.OleDbDataAdapter(strSQL, cnData)
            ocmd.Fill(dtData)
            ocmd.Update(dtData)

            Try
                ' Jobs with no completion date get 0. The step at the end of this method gives
                ' every completed job 100, so after both steps each job is either 0 or 100.
                strSQL = "UPDATE JOBS SET PRG=0 WHERE DATE_COMPLETE IS NULL "
                Dim qcmd As New OleDb.OleDbDataAdapter(strSQL, cnData)
                qcmd.Fill(dtData)
                qcmd.Update(dtData)
            Catch ex As Exception
            End Try

            Try
                ' Only Null strings are filled; existing values are not overwritten. Each of these
                ' data steps has its own Try, so one failing does not stop the rest.
                strSQL = "UPDATE COMPANIES SET SETTINGS_STRING='0000000000000000' WHERE SETTINGS_STRING IS NULL"
                Dim xcmd As New OleDb.OleDbDataAdapter(strSQL, cnData)
                xcmd.Fill(dtData)
                xcmd.Update(dtData)
            Catch ex As Exception
            End Try

            Try
                strSQL = "UPDATE PARTS SET SETTINGS='0000000000000000' WHERE SETTINGS IS NULL"
                Dim pcmd As New OleDb.OleDbDataAdapter(strSQL, cnData)
                pcmd.Fill(dtData)
                pcmd.Update(dtData)
            Catch ex As Exception
            End Try

            Try
                strSQL = "UPDATE JOBS  SET PRG=100 WHERE DATE_COMPLETE IS NOT NULL"
                Dim xcmd As New OleDb.OleDbDataAdapter(strSQL, cnData)
                xcmd.Fill(dtData)
                xcmd.Update(dtData)
            Catch ex As Exception
            End Try

            cnData.Close()
            cnData.Dispose()
        Catch ex As Exception
            ' Reached only when an unguarded step fails, which in practice means the ALTER; in
            ' that case none of the data steps run.
            MsgBox("Update Failed", MsgBoxStyle.Exclamation, "Update Error")
        End Try
    End Sub
    ''' <summary>
    ''' Adds ACC_TYPE to COMPANIES; any failure is caught and ignored.
    ''' </summary>
    Private Sub UpdateDB051018()
        Try

            Dim strSQL As String
            strSQL = "ALTER TABLE COMPANIES ADD COLUMN ACC_TYPE TEXT(64) "

            Dim cnData As New OleDb.OleDbConnection
            Dim dtData As New DataTable
            ' enable connection to the database
            cnData.ConnectionString = ValdaviaDBCS

            Dim ocmd As New OleDb.OleDbDataAdapter(strSQL, cnData)
            ocmd.Fill(dtData)
            ocmd.Update(dtData)

            cnData.Close()
            cnData.Dispose()

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Adds risk, category and scope columns to COMPANIES; a failure, including columns already
    ''' present, is silently ignored.
    ''' </summary>
    Private Sub UpdateDB030718()
        Try

            Dim strSQL As String
            strSQL = "ALTER TABLE COMPANIES ADD COLUMN C_RISK TEXT(64), C_CAT TEXT(64), C_SCOPE TEXT(255) "

            Dim cnData As New OleDb.OleDbConnection
            Dim dtData As New DataTable
            ' enable connection to the database
            cnData.ConnectionString = ValdaviaDBCS

            Dim ocmd As New OleDb.OleDbDataAdapter(strSQL, cnData)
            ocmd.Fill(dtData)
            ocmd.Update(dtData)

            cnData.Close()
            cnData.Dispose()

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Checks that REFERENCE_TABLE has JOB_ID and JIMG by selecting them, and runs UpdateDB250518
    ''' to add them if the query fails.
    ''' </summary>
    Private Sub CheckLastUpdate()
        Try
            Dim strSQL As String
            strSQL = "SELECT JOB_ID, JIMG FROM REFERENCE_TABLE"
            Dim cnData As New OleDb.OleDbConnection
            Dim dtData As New DataTable
            ' enable connection to the database
            cnData.ConnectionString = ValdaviaDBCS
            Dim ocmd As New OleDb.OleDbDataAdapter(strSQL, cnData)
            ' Unlike the other methods, this Fill returns rows, but none are edited, so the Update
            ' that follows has nothing to write.
            ocmd.Fill(dtData)
            ocmd.Update(dtData)

            cnData.Close()
            cnData.Dispose()
        Catch ex As Exception
            ' Any exception counts as a failed update, not just missing columns, so a connection
            ' error also triggers the repair attempt.
            MsgBox("Error found in last update. Will attempt to fix", MsgBoxStyle.Exclamation, "Update Error")
            UpdateDB250518()
        End Try
    End Sub
    ''' <summary>
    ''' Adds JOB_ID and JIMG to REFERENCE_TABLE and zeroes them; if the ALTER fails, the user sees a
    ''' message and the zeroing is skipped.
    ''' </summary>
    Private Sub UpdateDB250518()
        Try
            Dim strSQL As String
            strSQL = "ALTER TABLE REFERENCE_TABLE ADD COLUMN JOB_ID INTEGER DEFAULT 0, JIMG INTEGER DEFAULT 0"
            Dim cnData As New OleDb.OleDbConnection
            Dim dtData As New DataTable
            ' enable connection to the database
            cnData.ConnectionString = ValdaviaDBCS
            Dim ocmd As New OleDb.OleDbDataAdapter(strSQL, cnData)
            ocmd.Fill(dtData)
            ocmd.Update(dtData)

            Try
                strSQL = "UPDATE REFERENCE_TABLE SET JOB_ID=0, JIMG=0 "
                Dim pcmd As New OleDb.OleDbDataAdapter(strSQL, cnData)
                pcmd.Fill(dtData)
                pcmd.Update(dtData)
            Catch ex As Exception
            End Try

            cnData.Close()
            cnData.Dispose()
        Catch ex As Exception
            MsgBox("Update Failed", MsgBoxStyle.Exclamation, "Update Error")
        End Try
    End Sub
    ''' <summary>
    ''' Has no body, so calling it changes nothing.
    ''' </summary>
    Private Sub UpdateDB160318()

    End Sub

#End Region


End Class
