' Loads the parts screen and runs the drop-down list used to pick a customer or a part. On load it
' fills the lookup combo boxes from distinct PARTS values, takes the customer from the calling
' form, applies the LoginAuth permission flags and binds the parts grid. One pop-up, pnlRecList
' holding lstRecList, serves both lookups: GetCustomers and GetParts fill it, the txtCustomer
' focus events and a timer show and hide it, and lstRecList_Click reads RecordListSearch to tell
' whether the clicked line is a customer or a part. CustomerRecID is the shared state that filters
' the grid, the photo list and part searches, so it must be set before they run.
Imports System.Data.OleDb
Imports System.IO
Partial Public Class frmParts
    Inherits System.Windows.Forms.Form

#Region "Form Load and Size"
    ''' <summary>
    ''' The steps run in a fixed order: the lookup lists come first, then the customer name, which
    ''' comes from the calling form when AddPartTo names one, then GetCustomerRecID, and only then
    ''' the grid, whose query filters on CustomerRecID. A caller that sets DlbClkPart above zero
    ''' gets that part opened once everything else is ready.
    ''' </summary>
    Private Sub frmParts_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Call GetSubstrate()
        Call GetUnits()
        Call GetJigging()
        Call GetPOC()

        ' An empty AddPartTo means the form was opened on its own, so the customer can be typed
        ' and search mode used. Otherwise the customer is copied from the order or quotation form
        ' and locked.
        If AddPartTo = "" Then
            txtCustomer.Enabled = True
            chkSearchMode.Enabled = True
        Else
            txtCustomer.Enabled = False
            If AddPartTo = "ORDERS" Then
                txtCustomer.Text = frmOrderProcessing.txtCustomer.Text
            End If

            If AddPartTo = "QUOTATION" Then
                txtCustomer.Text = frmQuotation.txtCustomer.Text
            End If
            chkSearchMode.Enabled = False
        End If

        ' Under Mono a grid bound before its handle exists rebuilds its columns when it is first
        ' shown, losing the widths and hidden columns set in code, so the two bound grids get
        ' their handles before any binding.
        Dim GridHandle As IntPtr = dgvParts.Handle
        GridHandle = dgvJobHistory.Handle
        dgvParts.DataSource = Nothing

        Call GetCustomerRecID()
        Call RefreshPartsList()

        If PartAutoRef = 1 Then
            chkAutoPartRef.Checked = True
        Else
            chkAutoPartRef.Checked = False
        End If

        If UniversalPart = 1 Then
            chkUniversalPart.Enabled = True
            chkShowUniversalParts.Enabled = True
        Else
            chkUniversalPart.Enabled = False
            chkUniversalPart.Checked = False
            chkShowUniversalParts.Enabled = False
            chkShowUniversalParts.Checked = False
        End If

        'Price View Permission
        If Login = True And Mid(LoginAuth, 18, 1) = "0" Then
            lblPrice.Visible = False
            txtPrice.Visible = False
        Else
            lblPrice.Visible = True
            txtPrice.Visible = True
        End If
        'Process and Notes Permission
        If Login = True And Mid(LoginAuth, 22, 1) = "1" Then
            txtNotes.Visible = False
            txtProcessNotes.Visible = False
            txtFreeForm.Visible = False
            lblNotes.Visible = False
            lblProcessing.Visible = False
        Else
            txtNotes.Visible = True
            txtProcessNotes.Visible = True
            txtFreeForm.Visible = True
            lblNotes.Visible = True
            lblProcessing.Visible = True
        End If
        'Add Update Parts Permission
        If Login = True And Mid(LoginAuth, 11, 1) = "0" Then
            btnAddUpdatePart.Visible = False
            btnUpdate.Visible = False
        Else
            btnAddUpdatePart.Visible = True
            btnUpdate.Visible = True
        End If

        ' The contract review button is enabled only when its report file is present under
        ' LocalPath.
        If File.Exists(LocalPath & "Reports\CONTRACT REVIEW.rep") = True Then
            btnReport.Enabled = True
        Else
            btnReport.Enabled = False
        End If
        Call GetTreatments()
        Call GetDepts()
        If DlbClkPart > 0 Then
            PartID = DlbClkPart
            Call PartSelected()
        End If
        Call GetRecordAttachments()
    End Sub
    ''' <summary>
    ''' Fills the substrate combo with each non-empty substrate in use, upper-cased so that values
    ''' differing only in case appear once. Fill opens and closes the connection by itself, so the
    ''' Close here only tidies up.
    ''' </summary>
    Private Sub GetSubstrate()
        cboSubstrate.Items.Clear()
        SQL = "SELECT DISTINCT(UCASE(SUBSTRATE)) FROM PARTS WHERE LEN(SUBSTRATE)>0"
        Dim ThisConn As OleDbConnection = New OleDbConnection
        Dim ThisAdapt As OleDbDataAdapter = New OleDbDataAdapter
        Dim ThisTable As DataTable = New DataTable
        ThisConn.ConnectionString = ValdaviaDBCS
        ThisAdapt = New OleDbDataAdapter(SQL, ThisConn)
        ThisAdapt.Fill(ThisTable)
        If ThisTable.Rows.Count > 0 Then
            For i = 0 To ThisTable.Rows.Count - 1
                cboSubstrate.Items.Add(ThisTable.Rows(i)(0) + "")
            Next i
        End If
        ThisConn.Close()
        ThisConn.Dispose()
    End Sub
    ''' <summary>
    ''' Works like GetSubstrate but without UCASE, so the same POC typed in different case shows as
    ''' separate entries.
    ''' </summary>
    Private Sub GetPOC()
        cboPOC.Items.Clear()
        SQL = "SELECT DISTINCT(POC) FROM PARTS WHERE LEN(POC)>0"
        Dim ThisConn As OleDbConnection = New OleDbConnection
        Dim ThisAdapt As OleDbDataAdapter = New OleDbDataAdapter
        Dim ThisTable As DataTable = New DataTable
        ThisConn.ConnectionString = ValdaviaDBCS
        ThisAdapt = New OleDbDataAdapter(SQL, ThisConn)
        ThisAdapt.Fill(ThisTable)
        If ThisTable.Rows.Count > 0 Then
            For i = 0 To ThisTable.Rows.Count - 1
                cboPOC.Items.Add(ThisTable.Rows(i)(0) + "")
            Next i
        End If
        ThisConn.Close()
        ThisConn.Dispose()
    End Sub
    ''' <summary>
    ''' The grid is configured by column index below, so the order of the SELECT list must not
    ''' change. This applies to both halves of the UNION, which must also keep the same number of
    ''' columns.
    ''' </summary>
    Private Sub RefreshPartsList()
        SQL = "SELECT P.ID, C.COMPANY_NAME, P.PART_REF, P.PART_NO, P.PART_NAME, " &
              "P.DIMENSIONS, P.SUBSTRATE, FORMAT(P.PRICE,'0.00##') AS 'PRICE' , P.PRICE_PER, P.UNITS, " &
              "P.JIGGING,  P.PROCESS_NOTES, P.LAST_PROCESSED, P.NOTES, " &
              " P.COY_ID, P.REC_ID, P.FREEFORM, P.PHOTO_FILE, P.PRETREAT, P.PACKING, P.PRICE_CHANGED " &
              " FROM PARTS P, COMPANIES C WHERE C.COMPANY_TYPE='CUSTOMER' AND " &
              " C.REC_ID=P.COY_ID AND P.COY_ID>0 "
        ' When "show all" is unchecked only the current customer's parts are shown. With
        ' CustomerRecID at 0 this adds P.COY_ID=0 next to P.COY_ID>0, which returns no customer
        ' rows.
        If Not chkShowAll.Checked = True Then
            SQL = SQL & " AND P.COY_ID=" & CustomerRecID
        End If
        If chkShowUniversalParts.Checked = True Then

            ' Universal parts are stored with COY_ID 0 and have no company row, so the literal
            ' 'UNIVERSAL PART' fills the company column. HighlightUniversalParts matches on that
            ' exact text.
            SQL = SQL & " UNION SELECT P.ID, 'UNIVERSAL PART', P.PART_REF, P.PART_NO, P.PART_NAME, " &
              "P.DIMENSIONS, P.SUBSTRATE, FORMAT(P.PRICE,'0.00##') AS 'PRICE' , P.PRICE_PER, P.UNITS, " &
              "P.JIGGING,  P.PROCESS_NOTES, P.LAST_PROCESSED, P.NOTES, " &
              " P.COY_ID, P.REC_ID, P.FREEFORM, P.PHOTO_FILE, P.PRETREAT, P.PACKING, P.PRICE_CHANGED  " &
              " FROM PARTS P WHERE P.COY_ID=0 "
        End If

        ' The ORDER BY comes after the UNION, so it sorts the combined list.
        SQL = SQL & " ORDER BY P.PART_NAME "

        Dim ThisConn As OleDbConnection = New OleDbConnection
        Dim ThisAdapt As OleDbDataAdapter = New OleDbDataAdapter
        Dim ThisTable As DataTable = New DataTable

        ThisConn.ConnectionString = ValdaviaDBCS
        ThisAdapt = New OleDbDataAdapter(SQL, ThisConn)
        ThisAdapt.Fill(ThisTable)
        dgvParts.DataSource = ThisTable
        dgvParts.Columns(0).Visible = False 'ID
        ThisConn.Close()
        ThisConn.Dispose()

        dgvParts.Columns(1).Width = 200 '"Customer"
        dgvParts.Columns(2).Width = 90 '"Part Ref"
        dgvParts.Columns(3).Width = 200 ' Part No
        dgvParts.Columns(4).Width = 200 '"Part Name"
        dgvParts.Columns(5).Visible = False 'Dimensions
        dgvParts.Columns(6).Visible = False 'Substrate
        'Price Permission
        If Login = True And Mid(LoginAuth, 18, 1) = "0" Then
            dgvParts.Columns(7).Visible = False 'Price
        Else
            dgvParts.Columns(7).Width = 60 'Price
            dgvParts.Columns(7).Visible = True 'Price
        End If
        dgvParts.Columns(8).Visible = False 'Price Per M2
        dgvParts.Columns(9).Visible = False 'Units
        dgvParts.Columns(10).Visible = False 'Jigging
        dgvParts.Columns(11).Visible = False 'process Notes
        dgvParts.Columns(12).Width = 120 'LAST PROCESSED
        dgvParts.Columns(13).Visible = False ' Notes
        dgvParts.Columns(14).Visible = False ' COY ID
        dgvParts.Columns(15).Visible = False ' REC ID
        dgvParts.Columns(16).Visible = False 'Freeform
        dgvParts.Columns(17).Visible = False 'Photo File
        dgvParts.Columns(18).Visible = False ' PRETREAT
        dgvParts.Columns(19).Visible = False 'PACKING
        dgvParts.Columns(20).Width = 120 'PRICE CHANGED
        dgvParts.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight 'PRICE
        dgvParts.Columns(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter 'LAST PROCESSED
        dgvParts.Columns(20).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter 'PRICE CHANGED

        ' The photo count comes from dgvPartPhotos as it stands now, that is, as the last
        ' RefreshPhotoList left it.
        lblRecordCount.Text = dgvParts.RowCount & " Part Records - " & dgvPartPhotos.RowCount & " Part photos total"

        If chkShowUniversalParts.Checked = True Then
            Call HighlightUniversalParts()
        End If

    End Sub
    ''' <summary>
    ''' Rebuilds the photo grid for the current customer only, no matter how "show all" is set. The
    ''' old bitmaps are collected first and disposed only after the rows are cleared, so the grid
    ''' never holds a disposed image. The shared placeholder and the picture shown in picPartPic are
    ''' left alone because they are still in use.
    ''' </summary>
    Private Sub RefreshPhotoList()
        picPartPic.Visible = False
        Dim OldPics As New List(Of Image)
        For Each OldRow As DataGridViewRow In dgvPartPhotos.Rows
            Dim OldPic As Image = TryCast(OldRow.Cells(1).Value, Image)
            If OldPic IsNot Nothing AndAlso OldPic IsNot picNoImage.Image AndAlso OldPic IsNot picPartPic.Image Then
                OldPics.Add(OldPic)
            End If
        Next
        dgvPartPhotos.Rows.Clear()
        For Each OldPic As Image In OldPics
            OldPic.Dispose()
        Next
        SQL = "SELECT P.ID, C.COMPANY_NAME, P.PART_NO, P.PART_NAME,        P.PHOTO_FILE, P.PRICE, P.LAST_PROCESSED " &
              " FROM PARTS P, COMPANIES C WHERE C.COMPANY_TYPE='CUSTOMER' AND " &
              " C.REC_ID=P.COY_ID AND P.COY_ID>0  "

        SQL = SQL & " AND P.COY_ID=" & CustomerRecID

        ' A single cell is reused only to hold each image, and Rows.Add takes its value at the
        ' time of the call.
        Dim P_Pic As DataGridViewImageCell = New DataGridViewImageCell
        Dim ThisConn As OleDbConnection = New OleDbConnection
        Dim ThisAdapt As OleDbDataAdapter = New OleDbDataAdapter
        Dim ThisTable As DataTable = New DataTable

        ThisConn.ConnectionString = ValdaviaDBCS
        ThisAdapt = New OleDbDataAdapter(SQL, ThisConn)
        ThisAdapt.Fill(ThisTable)
        For j As Integer = 0 To ThisTable.Rows.Count - 1
            ' A photo name must be longer than one character before the file is loaded. Otherwise
            ' the placeholder is used.
            If Len(ThisTable.Rows(j)(4)) > 1 Then
                Try
                    ' A missing or unreadable file falls back to the placeholder. The image is
                    ' copied so the file is not kept open.
                    Using FilePic As Image = Image.FromFile(PicturePath & ThisTable.Rows(j)(4))
                        P_Pic.Value = New Bitmap(FilePic)
                    End Using
                Catch ex As Exception
                    P_Pic.Value = picNoImage.Image
                End Try
            Else
                P_Pic.Value = picNoImage.Image
            End If

            ' The text cell has three lines: company; part number and name; then price and last
            ' processed date.
            dgvPartPhotos.Rows.Add(ThisTable.Rows(j)(0), P_Pic.Value, ThisTable.Rows(j)(1) & vbCrLf &
                                   ThisTable.Rows(j)(2) & " " & ThisTable.Rows(j)(3) & vbCrLf &
                                   "Price: " & ThisTable.Rows(j)(5) & " Last Processed: " & ThisTable.Rows(j)(6))

        Next j
        ThisConn.Close()
        ThisConn.Dispose()
    End Sub
    ''' <summary>
    ''' Colours the rows whose company cell reads "UNIVERSAL PART", the literal set by the UNION in
    ''' RefreshPartsList.
    ''' </summary>
    Private Sub HighlightUniversalParts()
        For j As Integer = 0 To dgvParts.Rows.Count - 1
            If dgvParts.Rows(j).Cells(1).Value + "" = "UNIVERSAL PART" Then
                dgvParts.Rows(j).DefaultCellStyle.BackColor = Color.LightSkyBlue
            End If
        Next

    End Sub
    ''' <summary>
    ''' Works like GetSubstrate for the units combo.
    ''' </summary>
    Private Sub GetUnits()
        cboUnits.Items.Clear()
        SQL = "SELECT DISTINCT(UCASE(UNITS)) FROM PARTS WHERE LEN(UNITS)>0"
        Dim ThisConn As OleDbConnection = New OleDbConnection
        Dim ThisAdapt As OleDbDataAdapter = New OleDbDataAdapter
        Dim ThisTable As DataTable = New DataTable
        ThisConn.ConnectionString = ValdaviaDBCS
        ThisAdapt = New OleDbDataAdapter(SQL, ThisConn)
        ThisAdapt.Fill(ThisTable)
        If ThisTable.Rows.Count > 0 Then
            For i = 0 To ThisTable.Rows.Count - 1
                cboUnits.Items.Add(ThisTable.Rows(i)(0) + "")
            Next i
        End If
        ThisConn.Close()
        ThisConn.Dispose()
    End Sub
    ''' <summary>
    ''' Works like GetSubstrate for the jigging combo.
    ''' </summary>
    Private Sub GetJigging()
        cboJigging.Items.Clear()
        SQL = "SELECT DISTINCT(UCASE(JIGGING)) FROM PARTS WHERE LEN(JIGGING)>0"
        Dim ThisConn As OleDbConnection = New OleDbConnection
        Dim ThisAdapt As OleDbDataAdapter = New OleDbDataAdapter
        Dim ThisTable As DataTable = New DataTable
        ThisConn.ConnectionString = ValdaviaDBCS
        ThisAdapt = New OleDbDataAdapter(SQL, ThisConn)
        ThisAdapt.Fill(ThisTable)
        If ThisTable.Rows.Count > 0 Then
            For i = 0 To ThisTable.Rows.Count - 1
                cboJigging.Items.Add(ThisTable.Rows(i)(0) + "")
            Next i
        End If
        ThisConn.Close()
        ThisConn.Dispose()
    End Sub
#End Region
    Private Sub pnlRecList_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlRecList.Paint
    End Sub
    ''' <summary>
    ''' Keeps the list the same size as the panel. The lookups resize the panel, and the list
    ''' follows through this handler.
    ''' </summary>
    Private Sub pnlRecList_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlRecList.Resize
        lstRecList.Height = pnlRecList.Height
        lstRecList.Width = pnlRecList.Width
    End Sub
    ''' <summary>
    ''' While this flag is set, typing in txtCustomer runs the customer lookup. Text set from code
    ''' while the box lacks focus does not.
    ''' </summary>
    Private Sub txtCustomer_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCustomer.GotFocus
        GetCustomerOn = True
    End Sub
    ''' <summary>
    ''' The panel is not hidden at once. A click on the list takes focus from this box, and the
    ''' timer hides the panel later, so the click can still land. RecordListSearch tells the click
    ''' handler that the list holds customers.
    ''' </summary>
    Private Sub txtCustomer_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCustomer.LostFocus
        GetCustomerOn = False
        RecordListSearch = "CUSTOMER"
        tmrPnlRecListInvisible.Enabled = True
    End Sub
    ''' <summary>
    ''' Colours the box by whether it is empty, places the pop-up just under the box at the same
    ''' width, then refreshes the matches.
    ''' </summary>
    Private Sub txtCustomer_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCustomer.TextChanged
        If txtCustomer.Text <> "" Then
            txtCustomer.BackColor = Color.LightGreen
        Else
            txtCustomer.BackColor = Color.LightPink
        End If
        pnlRecList.Width = txtCustomer.Width
        pnlRecList.Top = txtCustomer.Top + txtCustomer.Height
        pnlRecList.Left = txtCustomer.Left
        Call GetCustomers()
    End Sub
    ''' <summary>
    ''' Lists parts whose number, name or reference contains the typed text. INSTR returns a
    ''' position above 0 for a match, so the OR is true when any field matches. The search only runs
    ''' when GetPartsOn is set or search mode is ticked.
    ''' </summary>
    Private Sub GetParts()
        If GetPartsOn = False And chkSearchMode.Checked = False Then
            Exit Sub
        End If
        lstRecList.Items.Clear()
        Dim CSearch As String = ""
        If CustomerRecID > 0 Then
            CSearch = " P.COY_ID=" & CustomerRecID & " AND "
        End If
        If txtPartName.Text <> "" Then
            ' OleDb parameters are matched by position, not by name, so the three values must be
            ' added in the order of the ? marks. Here they all carry the same text.
            SQL = "SELECT C.COMPANY_NAME, P.PART_REF, P.PART_NO, P.PART_NAME " &
                  " FROM PARTS P, COMPANIES C WHERE " & CSearch &
                  " (INSTR(PART_NO,?) OR " &
                  "  INSTR(PART_NAME,?) OR " &
                  "  INSTR(PART_REF,?)) AND " &
                  " P.COY_ID=C.REC_ID " &
                  "AND C.COMPANY_TYPE='CUSTOMER'"
            Dim ThisConn As OleDbConnection = New OleDbConnection
            Dim ThisAdapt As OleDbDataAdapter = New OleDbDataAdapter
            Dim ThisTable As DataTable = New DataTable

            ThisConn.ConnectionString = ValdaviaDBCS
            ThisAdapt = New OleDbDataAdapter(SQL, ThisConn)
            ThisAdapt.SelectCommand.Parameters.AddWithValue("@PartNo", txtPartName.Text)
            ThisAdapt.SelectCommand.Parameters.AddWithValue("@PartName", txtPartName.Text)
            ThisAdapt.SelectCommand.Parameters.AddWithValue("@PartRef", txtPartName.Text)
            ThisAdapt.Fill(ThisTable)

            If ThisTable.Rows.Count > 0 Then
                pnlRecList.Visible = True
            Else
                pnlRecList.Visible = False
            End If
            ' The panel is 20 pixels per match, up to 200. For example, 3 matches give 60 pixels
            ' and 12 matches give 200.
            If ThisTable.Rows.Count < 10 Then
                pnlRecList.Height = ThisTable.Rows.Count * 20
            Else
                pnlRecList.Height = 200
            End If
            For i = 0 To ThisTable.Rows.Count - 1
                Dim PText As String = ""
                ' Without a current customer each line starts with the company name.
                ' lstRecList_Click rebuilds exactly this single-spaced text in SQL to find the
                ' part again, so the two formats must stay the same.
                If CustomerRecID = 0 Then
                    PText = ThisTable.Rows(i)(0) + " "
                End If
                PText += ThisTable.Rows(i)(1) + " " & ThisTable.Rows(i)(2) + " " & ThisTable.Rows(i)(3) + ""
                lstRecList.Items.Add(PText)
            Next i
            ThisConn.Close()
            ThisConn.Dispose()
        Else
            pnlRecList.Visible = False
        End If

    End Sub
    ''' <summary>
    ''' Matches customers whose names begin with the typed text. LEFT uses the typed length, so
    ''' typing "AB" compares the first 2 upper-cased characters of each name with the parameter.
    ''' </summary>
    Private Sub GetCustomers()
        If GetCustomerOn = False Then
            Exit Sub
        End If
        lstRecList.Items.Clear()
        If txtCustomer.Text <> "" Then
            SQL = "SELECT DISTINCT(COMPANY_NAME) FROM COMPANIES WHERE COMPANY_TYPE='CUSTOMER' AND " &
                  "LEFT(UCASE(COMPANY_NAME)," & Len(txtCustomer.Text) & ")=? " &
                  "ORDER BY COMPANY_NAME"
            Dim ThisConn As OleDbConnection = New OleDbConnection
            Dim ThisAdapt As OleDbDataAdapter = New OleDbDataAdapter
            Dim ThisTable As DataTable = New DataTable
            ThisConn.ConnectionString = ValdaviaDBCS
            ThisAdapt = New OleDbDataAdapter(SQL, ThisConn)
            ThisAdapt.SelectCommand.Parameters.AddWithValue("@Customer", txtCustomer.Text)
            ThisAdapt.Fill(ThisTable)
            If ThisTable.Rows.Count > 0 Then
                pnlRecList.Visible = True
            Else
                pnlRecList.Visible = False
            End If
            If ThisTable.Rows.Count < 10 Then
                pnlRecList.Height = ThisTable.Rows.Count * 20
            Else
                pnlRecList.Height = 200
            End If
            For i = 0 To ThisTable.Rows.Count - 1
                lstRecList.Items.Add(ThisTable.Rows(i)(0) + "")
            Next i
            ThisConn.Close()
            ThisConn.Dispose()
        Else
            pnlRecList.Visible = False
        End If

    End Sub
    ''' <summary>
    ''' Hides both pop-up panels, then stops itself so it fires once per focus loss. Clearing
    ''' RecordListSearch makes any later list click count as a part selection.
    ''' </summary>
    Private Sub tmrPnlRecListInvisible_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrPnlRecListInvisible.Tick
        pnlRecList.Visible = False
        pnlRecList2.Visible = False
        tmrPnlRecListInvisible.Enabled = False
        RecordListSearch = ""
    End Sub
    ''' <summary>
    ''' RecordListSearch decides what the clicked line means. "CUSTOMER" means a company name.
    ''' Anything else means a part line in the format that GetParts built.
    ''' </summary>
    Private Sub lstRecList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstRecList.Click
        If RecordListSearch = "CUSTOMER" Then
            ' The part fields are cleared only when UniPartToCPart is 0 and "change customer" is
            ' unchecked. In the other cases the part already entered is kept under the newly
            ' chosen customer.
            If UniPartToCPart = 0 And chkChangeCustomer.Checked = False Then
                Call ResetPart()
            End If
            txtCustomer.Text = lstRecList.Text
            Call GetCustomerRecID()
            Call RefreshPartsList()
        Else
            Dim ThisConn As OleDbConnection = New OleDbConnection
            Dim ThisAdapt As OleDbDataAdapter = New OleDbDataAdapter
            Dim ThisTable As DataTable = New DataTable
            ThisConn.ConnectionString = ValdaviaDBCS
            ' With no current customer the line includes the company name, so the query joins
            ' company and part text. The match also sets CustomerRecID from the part's COY_ID.
            If CustomerRecID = 0 Then
                'Only used when selecting a part from the part list.
                SQL = "SELECT P.PART_REF, P.PART_NO, P.PART_NAME, P.REC_ID, P.COY_ID, C.COMPANY_NAME, P.ID " &
                      " FROM PARTS P, COMPANIES C WHERE P.COY_ID=C.REC_ID AND " &
                      " C.COMPANY_NAME & ' ' & P.PART_REF & ' ' & P.PART_NO & ' ' & P.PART_NAME=?"
                ThisAdapt = New OleDbDataAdapter(SQL, ThisConn)
                ThisAdapt.SelectCommand.Parameters.AddWithValue("@PartText", lstRecList.Text)
                ThisAdapt.Fill(ThisTable)

                If ThisTable.Rows.Count > 0 Then
                    txtPartRef.Text = ThisTable.Rows(0)(0) + ""
                    txtPartNo.Text = ThisTable.Rows(0)(1) + ""
                    txtPartName.Text = ThisTable.Rows(0)(2) + ""
                    PartRecID = ThisTable.Rows(0)(3)
                    CustomerRecID = ThisTable.Rows(0)(4)
                    txtCustomer.Text = ThisTable.Rows(0)(5) + ""
                    PartID = ThisTable.Rows(0)(6)
                    btnAddUpdatePart.Text = "Update"
                End If
            Else
                ' Matched on part text within the current customer. Only the first
                ' matching row is used, and CustomerRecID is left as it is.
                SQL = "SELECT P.PART_REF, P.PART_NO, P.PART_NAME, P.REC_ID, P.COY_ID, C.COMPANY_NAME, P.ID " &
                " FROM PARTS P, COMPANIES C WHERE P.COY_ID=C.REC_ID AND P.COY_ID=" & CustomerRecID & " AND " &
                " P.PART_REF & ' ' & P.PART_NO & ' ' & P.PART_NAME=?"
                ThisAdapt = New OleDbDataAdapter(SQL, ThisConn)
                ThisAdapt.SelectCommand.Parameters.AddWithValue("@PartText", lstRecList.Text)
                ThisAdapt.Fill(ThisTable)
                If ThisTable.Rows.Count > 0 Then
                    txtPartRef.Text = ThisTable.Rows(0)(0) + ""
                    txtPartNo.Text = ThisTable.Rows(0)(1) + ""
                    txtPartName.Text = ThisTable.Rows(0)(2) + ""
                    PartRecID = ThisTable.Rows(0)(3)
                    txtCustomer.Text = ThisTable.Rows(0)(5) + ""
                    PartID = ThisTable.Rows(0)(6)
                    btnAddUpdatePart.Text = "Update"
                End If
            End If
            ThisConn.Close()
            ThisConn.Dispose()
            ' These three calls run even when no row matched. In that case they work on whatever
            ' PartID and PartRecID were set before.
            Call PartSelected()
            Call RefreshPartHistory()
            Call GetJobProfile()
        End If
    End Sub
End Class
