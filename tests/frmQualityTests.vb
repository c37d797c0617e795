''' <summary>The Quality window's jobs: certificates, reports and NCRs (frmQuality).</summary>
Public Class frmQualityTests

    ''' <summary>
    ''' A new database with one customer, ACME (on stop when asked), whose job J000001 for part
    ''' P100 BRACKET has two uncertified batches, the certificate template and its printer line,
    ''' then the Quality window shown.
    ''' </summary>
    Private Function NewQuality(Optional ByVal OnStop As Integer = 0) As frmQuality
        Dim dir As String = NewDatabase()
        Query("INSERT INTO COMPANIES (REC_ID, COMPANY_NAME, COMPANY_TYPE, MAIN_ADD1, MAIN_TOWN, ACC_REF, MAIN_EMAIL, ON_STOP) VALUES (1, 'ACME', 'CUSTOMER', '1 High St', 'Leeds', 'ACM01', 'qa@acme.test', ?)", OnStop)
        Query("INSERT INTO COMPANIES (REC_ID, COMPANY_NAME, COMPANY_TYPE) VALUES (2, 'ZINC SUPPLIES', 'SUPPLIER')")
        Query("INSERT INTO ORDERS (REC_ID, ORDER_NO, ORDER_TYPE, COY_ID) VALUES (1, 'PO-77', 'SALES', 1)")
        Query("INSERT INTO FINISH (REC_ID, FINISH, FINISH_DESC) VALUES (1, 'ANO', 'ANODISE')")
        Query("INSERT INTO SPECIFICATIONS (REC_ID, SPECIFICATION) VALUES (1, 'DEF STAN 03-25')")
        Query("INSERT INTO DEPARTMENTS (REC_ID, DEPT) VALUES (1, 'ANODISING')")
        Query("INSERT INTO PARTS (REC_ID, COY_ID, PART_REF, PART_NO, PART_NAME) VALUES (1, 1, 'R1', 'P100', 'BRACKET')")
        Query("INSERT INTO JOBS (REC_ID, JOB_NO, COY_ID, PART_ID, ORDER_ID, FINISH_ID, SPECIFICATION_ID, DEPT_ID, COFC, UNITS, PROCESSED_QTY) VALUES (1, 'J000001', 1, 1, 1, 1, 1, 1, 1, 'EACH', 25)")
        Query("INSERT INTO BATCH (REC_ID, JOB_ID, BATCH_NO, BATCH_DATE, BATCH_QTY, COY_ID, COC) VALUES (1, 1, 'B1', '2026-12-01 00:00:00', 10, 1, 1)")
        Query("INSERT INTO BATCH (REC_ID, JOB_ID, BATCH_NO, BATCH_DATE, BATCH_QTY, COY_ID, COC) VALUES (2, 1, 'B2', '2026-12-02 00:00:00', 15, 1, 1)")
        DPXOutputPath = dir & "/"
        ServerPath = dir & "/"
        OutPutFile(5) = "Certificate.dXof"
        File.WriteAllText(DPXOutputPath & OutPutFile(5), String.Join(vbCrLf, "RECORDS(10)", "FONT(10)", "Arial", "TRUE",
            "TEXT.CERTNO", "X010Y010", "LIST.PARTNO[5]", "X010Y050", "EMAIL", "Please find our certificate attached.", "/\", "ENDF"))
        File.WriteAllText(LocalPath & "Output\Printer.inf", "CERTIFICATE=Valdavia" & vbCrLf & "END" & vbCrLf)
        User = "" : Login = False : MJCCert = 0 : MJCMode = 0 : CanPDFAttach = 1 : PrintNotification = 0
        MultiDocBatchPrint = True : WarnOnStop = False : DocumentChar = "C"
        Dim f As New frmQuality
        f.Show()
        Pump()
        Return f
    End Function

    ''' <summary>Raises a control's Click as a mouse click on it does (a list box has no PerformClick).</summary>
    Private Sub ClickOn(ByVal c As Control)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    ''' <summary>Picks row n of a grid and raises CellClick there, as a click on its first cell does.</summary>
    Private Sub ClickRow(ByVal g As DataGridView, ByVal n As Integer, Optional ByVal col As Integer = 0)
        g.CurrentCell = g.Rows(n).Cells(If(g.Columns(0).Visible, 0, col))
        GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(g, {New DataGridViewCellEventArgs(col, n)})
    End Sub

    <Fact>
    Public Sub ChoosingACustomerListsItsBatches()
        Dim f = NewQuality()
        Assert.Equal(1, f.dgvCustomers.Rows.Count)
        ClickRow(f.dgvCustomers, 0)
        Assert.Equal("ACME", f.txtCustomer.Text)
        Assert.Equal("1 High St", f.txtAddL1.Text)
        Assert.Equal(2, f.dgvBatches.Rows.Count)
        Assert.Equal("P100", f.dgvBatches.Rows(0).Cells(6).Value)
        Dim c = f.dgvBatches.Rows(1).Cells(0)
        Console.WriteLine("PROBE fv of '0': " & c.FormattedValue.ToString() & " " & c.FormattedValue.GetType().Name)
        f.dgvBatches.Rows(0).Cells(0).Value = "1"
        Console.WriteLine("PROBE fv of '1': " & f.dgvBatches.Rows(0).Cells(0).FormattedValue.ToString())
        f.dgvBatches.Rows(0).Cells(0).Value = 1
        Console.WriteLine("PROBE fv of 1: " & f.dgvBatches.Rows(0).Cells(0).FormattedValue.ToString())
        f.dgvBatches.Rows(0).Cells(0).Value = True
        Console.WriteLine("PROBE fv of True: " & f.dgvBatches.Rows(0).Cells(0).FormattedValue.ToString())
        f.dgvBatches.CurrentCell = c
        Dim r = f.dgvBatches.GetCellDisplayRectangle(0, 1, False)
        Dim pt = New Point(r.X + r.Width \ 2, r.Y + r.Height \ 2)
        Dim m = GetType(Control).GetMethod("OnMouseDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        m.Invoke(f.dgvBatches, {New MouseEventArgs(MouseButtons.Left, 1, pt.X, pt.Y, 0)})
        GetType(Control).GetMethod("OnMouseUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.dgvBatches, {New MouseEventArgs(MouseButtons.Left, 1, pt.X, pt.Y, 0)})
        GetType(Control).GetMethod("OnMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.dgvBatches, {New MouseEventArgs(MouseButtons.Left, 1, pt.X, pt.Y, 0)})
        Pump(300)
        Console.WriteLine("PROBE after click value: " & If(c.Value Is Nothing, "Nothing", c.Value.ToString() & " " & c.Value.GetType().Name) & " edit=" & c.IsInEditMode & " count=" & f.lblSelectedRecords.Text)
        f.dgvBatches.EndEdit()
        Console.WriteLine("PROBE after end value: " & If(c.Value Is Nothing, "Nothing", c.Value.ToString() & " " & c.Value.GetType().Name))
        Console.WriteLine("PROBE True=1: " & (CObj(True) = 1).ToString())
        f.Close()
    End Sub

End Class
