' Sets up the quality form on load and runs its non-conformance report (NCR) screen. The load
' handler fills the certificate controls and sets which options are visible from global settings,
' then clears the NCR entry fields and loads the NCR grid. The NCR routines share the form-level
' NCRID, NCRJID, NCRCoyID and NCRPartID. ResetNCR sets them to zero, OpenNCR fills them from one
' NCR row, and its lookups run only when the matching ID is above zero. Each query opens its own
' OleDb connection on ValdaviaDBCS and closes it before returning.
Imports System.Data.OleDb
Imports System.IO
Imports System.Drawing.Printing
Imports System.IO.Compression

Partial Public Class frmQuality
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' The certificate customer list comes from GetCertMJCs when MJCCert is nonzero, otherwise from
  ''' GetCertificateCustomers. The certificate date pickers are set to one month before today before
  ''' RefreshCertificates runs, so the first list uses that window.
  ''' </summary>
  Private Sub frmQuality_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Me.Top = 0
    Me.Left = 0
    pnlCustomerNotes.Location = CC_CNP

    If MJCCert = 0 Then
      GetCertificateCustomers()
    Else
      GetCertMJCs()
    End If

    GetNextCertificateNo()

    ' For example, run on 15 March, the pickers show 15 February of the same year.
    CertificateSince = Now().Date.AddMonths(-1)
    dtpCertificateDate.Value = CertificateSince
    dtpReports.Value = CertificateSince
    RefreshCertificates()

    If MJCMode = 1 Then
      chkMJCCertificate.Visible = True
    Else
      chkMJCCertificate.Visible = False
    End If

    If DefaultPrint2CofCs = 1 Then chkPrint2Copies.Checked = True Else chkPrint2Copies.Checked = False

    txtCertificateDate.Text = Now
    ' Holds the date text as first shown, before the user can edit it.
    OriginalDate = txtCertificateDate.Text

    DocumentType = OutPutFile(5)
    GetPrinterSettings()
    GetReportDate()
    ' With a known User the report user is locked to that name; otherwise the field stays editable
    ' and defaults to the Windows account name only if it is empty.
    If User <> "" Then
      txtReportUser.Enabled = False
      txtReportUser.Text = User
    Else
      txtReportUser.Enabled = True
      If txtReportUser.Text = "" Then txtReportUser.Text = System.Environment.UserName.ToString
    End If

    ' This runs after the MJCMode check above and sets chkMJCCertificate.Visible again, so this
    ' block decides its final visibility.
    If MJCCert = 1 Then
      cboMJC.Visible = False
      chkMJCCertificate.Visible = False
    Else
      cboMJC.Visible = True
      chkMJCCertificate.Visible = True
    End If

    txtDC.Text = DocumentChar
    GetReleases()

    ' The PDF email button, the FAO list and their label are shown or hidden together by
    ' CanPDFAttach.
    If CanPDFAttach = 1 Then
      btnEmailPDF.Visible = True
      cboFAO.Visible = True
      lblEmail.Visible = True
    Else
      btnEmailPDF.Visible = False
      cboFAO.Visible = False
      lblEmail.Visible = False
    End If

    chkMultiCertificates.Visible = MultiDocBatchPrint


    'Load NCR
    ResetNCR()
    RefreshNCR()
    ' dtpNCRSince is set to three months back only after RefreshNCR has run, so the first grid
    ' load uses the picker's earlier value.
    If LockDates = True Then txtCertificateDate.Enabled = False Else txtCertificateDate.Enabled = True

    dtpNCRSince.Value = Now.Date.AddMonths(-3)

    'Get the user signatures
    If User <> "" Then GetUserSignStamp()

    'if more than one record available, enable the AI Analysis button
    CheckNCRRecords()
  End Sub

  ''' <summary>
  ''' Clears the signature and stamp, then looks up the user's image file names by a parameterized
  ''' username. Each image is loaded from the shared output folder, with backslashes replaced by the
  ''' platform separator.
  ''' </summary>
  Private Sub GetUserSignStamp()
    txtUser.Text = User
    picSign.Image = Nothing
    picStamp.Image = Nothing
    txtSign.Text = ""
    txtStamp.Text = ""
    If User <> "" Then
      Dim da As New OleDbDataAdapter
      Dim ds As New DataTable
      Dim dbconn As New OleDb.OleDbConnection
      dbconn.ConnectionString = ValdaviaDBCS
      dbconn.Open()
      Dim sql As String = "SELECT ID, SIGNATURE, STAMP FROM USERS WHERE USERNAME=?"
      da = New OleDb.OleDbDataAdapter(sql, dbconn)
      da.SelectCommand.Parameters.AddWithValue("@USERNAME", User)
      da.Fill(ds)
      If ds.Rows.Count > 0 Then
        Try
          ' The stored file name is appended directly after "Output". A missing or unreadable file
          ' is caught, so the picture stays empty and the text box stays blank because it is set
          ' only after the load succeeds.
          picSign.Image = Image.FromFile(Replace(ServerPath & "Shared\ObmeRen\Output" & ds.Rows(0)(1) & "", "\", IO.Path.DirectorySeparatorChar))
          txtSign.Text = ds.Rows(0)(1) & ""
        Catch ex As Exception

        End Try
        Try
          picStamp.Image = Image.FromFile(Replace(ServerPath & "Shared\ObmeRen\Output" & ds.Rows(0)(2) & "", "\", IO.Path.DirectorySeparatorChar))
          txtStamp.Text = ds.Rows(0)(2) & ""
        Catch ex As Exception

        End Try

      End If
      dbconn.Close()
      dbconn.Dispose()
    End If
  End Sub

  ''' <summary>
  ''' Returns the NCR editor to a blank new record. Review frequency defaults to "Never", and the
  ''' document buttons stay disabled until OpenNCR enables attaching.
  ''' </summary>
  Private Sub ResetNCR()
    cboNCRStatus.Items.Clear()
    cboNCRStatus.Text = ""
    cboNCRStatus.Items.Add("OPEN")
    cboNCRStatus.Items.Add("CLOSED")
    cboNCCode.Text = ""
    cboRCCode.Text = ""
    cboCACode.Text = ""
    If User <> "" Then
      txtNCRRaisedBy.Enabled = False
      txtNCRRaisedBy.Text = User
    Else
      txtNCRRaisedBy.Text = ""
      txtNCRRaisedBy.Enabled = True
      txtNCRRaisedBy.Text = System.Environment.UserName.ToString
    End If
    txtNCRCompany.Text = ""
    txtNCRJobNo.Text = ""
    txtNCRNo.Text = ""
    txtFind.Text = ""
    txtNCRPart.Text = ""
    txtNCRQty.Text = "0"
    GetNCRTypes()
    txtNonConformance.Text = ""
    txtContainment.Text = ""
    txtRootCause.Text = ""
    txtCorrectiveAction.Text = ""
    txtReviewNotes.Text = ""
    lblLastUpdated.Text = ""
    txtNCRREf.Text = ""
    ' Zero means "none", which the greater-than-zero checks in OpenNCR rely on.
    NCRID = 0
    NCRJID = 0
    NCRCoyID = 0
    NCRPartID = 0
    btnFindPart.Enabled = False
    cboReviewFreq.Items.Clear()
    cboReviewFreq.Text = ""
    cboReviewFreq.Items.Add("Never")
    cboReviewFreq.Items.Add("Once in a month")
    cboReviewFreq.Items.Add("Once in a year")
    cboReviewFreq.Items.Add("Monthly")
    cboReviewFreq.Items.Add("Annually")
    txtNCRSubject.Text = ""
    cboNCRType.Text = ""
    btnFindPart.Visible = True
    NCRCompanies()
    radCust.Checked = True
    chkReview.Checked = False
    cboReviewFreq.Text = "Never"
    GetDocumentTypes()
    dgvAttachedDocuments.DataSource = Nothing
    pnlAttachedDocuments.Visible = False
    btnAttachNewDocument.Enabled = False
    btnPrintDocument.Enabled = False
    btnOpenDocument.Enabled = False
    btnEditDocument.Enabled = False
    btnDeleteDocument.Enabled = False
    lblLastUpdated.Text = ""
    GetNCCodes()
    GetRCCodes()
    GetCACodes()
  End Sub

  ''' <summary>
  ''' Enables AI analysis only with at least two NCR rows and aincr.exe in the application folder.
  ''' For example, one row gives the caption "AI Analysis (1 records)" and a disabled button.
  ''' </summary>
  Private Sub CheckNCRRecords()
    Dim hasEnoughRecords As Boolean

    Using conn As New OleDbConnection(ValdaviaDBCS)
      conn.Open()
      ' Count total records in NCR table
      Using cmd As New OleDbCommand("SELECT COUNT(*) FROM NCR", conn)
        Dim recordCount As Integer = Convert.ToInt32(cmd.ExecuteScalar())
        hasEnoughRecords = (recordCount >= 2)

        ' Update button with record count
        btnAIAnalysis.Text = "AI Analysis (" & recordCount & " records)"
        btnAIAnalysis.Enabled = hasEnoughRecords
      End Using
    End Using

    'disable if no dependency available
    If Not File.Exists(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "aincr.exe")) Then
      btnAIAnalysis.Enabled = False
    End If
  End Sub

  ''' <summary>
  ''' Fills the grid with NCRs dated after dtpNCRSince, newest ID first, optionally limited to one
  ''' company. The column indexes below follow the SELECT order; only columns 0–6 and 10 are shown.
  ''' </summary>
  Private Sub RefreshNCR()
    Dim sql As String = "SELECT FORMAT(N.ID,'0000') AS 'NCR', N.NCR_DATE AS 'DATE', N.NCR_USER AS 'CREATOR', " & _
        "N.NCR_TYPE AS 'TYPE', N.NCR_REF AS 'REF', N.SUBJECT AS 'TITLE/SUBJECT', N.NON_CONFORMANCE AS 'NON-CONFORMANCE', " & _
        "N.CONTAINMENT, N.ROOT_CAUSE, N.CORRECTIVE_ACTION, N.STATUS AS 'STATUS', N.EFFECTIVE_DATE, N.REVIEW_DATE, " & _
        "N.REVIEW_NOTES, N.REVIEW_FREQ, N.NEXT_REVIEW, N.LAST_UPDATE " & _
        "FROM NCR N "
    ' The date is written in invariant MM/dd/yyyy form so that the # literal reads month first
    ' under any local culture.
    sql &= " WHERE N.NCR_DATE>FORMAT(#" & dtpNCRSince.Value.ToString("MM/dd/yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "#,'MM/DD/YYYY') "
    ' A SelectedCoyID of zero or less leaves the company filter off.
    If SelectedCoyID > 0 Then sql &= " AND COY_ID=" & SelectedCoyID
    sql &= " ORDER BY N.ID DESC"

    Dim da As New OleDbDataAdapter
    Dim dt As New DataTable
    Dim dbconn As New OleDb.OleDbConnection
    dbconn.ConnectionString = ValdaviaDBCS
    dbconn.Open()

    da = New OleDb.OleDbDataAdapter(sql, dbconn)
    da.Fill(dt)
    dgvNCR.DataSource = dt
    dgvNCR.Columns(0).Width = 45
    dgvNCR.Columns(1).Width = 77
    dgvNCR.Columns(2).Width = 100
    dgvNCR.Columns(3).Width = 100
    dgvNCR.Columns(4).Width = 100
    dgvNCR.Columns(5).Width = 200
    dgvNCR.Columns(6).Width = 230
    dgvNCR.Columns(7).Visible = False
    dgvNCR.Columns(8).Visible = False
    dgvNCR.Columns(9).Visible = False
    dgvNCR.Columns(10).Width = 100
    dgvNCR.Columns(11).Visible = False
    dgvNCR.Columns(12).Visible = False
    dgvNCR.Columns(13).Visible = False
    dgvNCR.Columns(14).Visible = False
    dgvNCR.Columns(15).Visible = False
    dgvNCR.Columns(16).Visible = False

    dbconn.Close()
    dbconn.Dispose()

  End Sub

  ''' <summary>
  ''' Lists each company that has at least one NCR, once each, through the join on COY_ID.
  ''' </summary>
  Private Sub NCRCompanies()
    cboNCRCoys.Text = ""
    cboNCRCoys.Items.Clear()
    Dim sql As String = "SELECT DISTINCT(C.COMPANY_NAME) " & _
    "FROM COMPANIES C, NCR N WHERE C.ID=N.COY_ID"
    Dim da As New OleDbDataAdapter
    Dim ds As New DataTable
    Dim dbconn As New OleDb.OleDbConnection
    dbconn.ConnectionString = ValdaviaDBCS
    dbconn.Open()
    da = New OleDb.OleDbDataAdapter(sql, dbconn)
    da.Fill(ds)
    For y As Integer = 0 To ds.Rows.Count - 1
      cboNCRCoys.Items.Add(ds.Rows(y)(0) & "")
    Next
    dbconn.Close()
    dbconn.Dispose()
  End Sub

  Private Sub OpenNCR()
    ' Val takes the leading number, so "12abc" gives 12, which is shown back as "0012".
    NCRID = Val(txtNCRNo.Text)
    txtNCRNo.Text = Format(NCRID, "0000")
    Dim sql As String = "SELECT N.ID, N.NCR_DATE, N.NCR_USER, N.NCR_TYPE, " & _
        "N.NCR_REF, N.COY_ID, N.JOB_ID, N.PART_ID, N.QTY, N.SUBJECT, N.NON_CONFORMANCE, " & _
        "N.CONTAINMENT, N.ROOT_CAUSE, N.CORRECTIVE_ACTION, N.STATUS, N.REVIEW_DATE, " & _
        "N.REVIEW_NOTES, N.REVIEW_FREQ, N.NEXT_REVIEW, N.LAST_UPDATE, N.EFFECTIVE_DATE, " & _
        "N.NC_CODE, N.RC_CODE, N.CA_CODE " & _
        "FROM NCR N " & _
        "WHERE N.ID=" & NCRID
    Dim da As New OleDbDataAdapter
    Dim ds As New DataTable
    Dim dbconn As New OleDb.OleDbConnection
    dbconn.ConnectionString = ValdaviaDBCS
    dbconn.Open()
    Try
    da = New OleDb.OleDbDataAdapter(sql, dbconn)
    da.Fill(ds)
    If ds.Rows.Count > 0 Then
      ' The row is read by position, so these ordinals must match the SELECT column order above.
      dtpNCRDate.Value = ds.Rows(0)(1)
      txtNCRRaisedBy.Text = ds.Rows(0)(2) & ""
      cboNCRType.Text = ds.Rows(0)(3) & ""
      txtNCRREf.Text = ds.Rows(0)(4) & ""
      NCRCoyID = ds.Rows(0)(5)
      NCRJID = ds.Rows(0)(6)
      NCRPartID = ds.Rows(0)(7)
      txtNCRSubject.Text = ds.Rows(0)(9) & ""
      txtNonConformance.Text = ds.Rows(0)(10) & ""
      txtContainment.Text = ds.Rows(0)(11) & ""
      txtRootCause.Text = ds.Rows(0)(12) & ""
      txtCorrectiveAction.Text = ds.Rows(0)(13) & ""
      cboNCRStatus.Text = ds.Rows(0)(14) & ""
      dtpLastReview.Value = ds.Rows(0)(15)
      txtReviewNotes.Text = ds.Rows(0)(16) & ""
      cboReviewFreq.Text = ds.Rows(0)(17) & ""
      lblLastUpdated.Text = "Last updated " & ds.Rows(0)(19) & ""
      cboNCCode.Text = ds.Rows(0)(21) & ""
      cboRCCode.Text = ds.Rows(0)(22) & ""
      cboCACode.Text = ds.Rows(0)(23) & ""

      ' A null or invalid effective date is caught and leaves the picker at its previous value.
      Try
        dtpEffectiveDate.Value = ds.Rows(0)(20)
      Catch ex As Exception
      End Try

      ' A linked job takes precedence; company and part are looked up separately only when there
      ' is no job.
      If NCRJID > 0 Then
        GetNCRJobID()
      Else
        If NCRCoyID > 0 Then GetNCRCompany()
        If NCRPartID > 0 Then GetNCRPart()
      End If
      txtNCRQty.Text = ds.Rows(0)(8)
    Else
      ' When no row matches, the ID is cleared and the editor is fully reset.
      MsgBox("NCR " & txtNCRNo.Text & " not found", MsgBoxStyle.Exclamation, "Open NCR")
      txtNCRNo.Text = ""
      ResetNCR()
    End If
    ' This runs whether or not the NCR was found, enabling attachment and loading the document
    ' list for the current NCRID.
    btnAttachNewDocument.Enabled = True
    GetAttachedDocuments()
    Finally
    ' Finally closes the connection even if reading a field throws.
    dbconn.Close()
    dbconn.Dispose()
    End Try
  End Sub

End Class
