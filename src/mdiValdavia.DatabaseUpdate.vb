Imports ADODB.DataTypeEnum

Imports System.IO.Compression
Imports Newtonsoft.Json
Imports System.Math
Partial Public Class mdiValdavia
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Brings the database up to the current schema by running, in date order, every step whose
    ''' threshold is later than DatabaseDate, moving DatabaseDate to each threshold as its step
    ''' finishes. It then calls UpdateDatabaseDate and, if any step ran, writes a daily log line
    ''' built from the first and last applied entries.
    ''' </summary>
    Private Sub DatabaseUpdate()
        ' DoEvents lets the form handle window messages already queued, such as repaints, before
        ' the upgrade starts. Handlers for queued input also run at this point.
        System.Windows.Forms.Application.DoEvents()

        ' Stays empty unless at least one step runs. The log line at the end is written only when
        ' it is not empty.
        Dim UpdateDetail As String = ""
        ' StepThreshold is reused for every comparison in this method. It first holds the
        ' 01/01/2009 floor, and each block then overwrites it with that block's own threshold.
        ' After the last block it holds 01/11/2025, whether or not any step ran.
        Dim StepThreshold As Date
        ' ParseExact with Nothing uses the current culture, and "/" in the format matches that
        ' culture's date separator. The same holds for every threshold parsed below.
        StepThreshold = Date.ParseExact("01/01/2009", "dd/MM/yyyy", Nothing)

        ' A DatabaseDate that IsDate rejects skips the whole upgrade: no step runs,
        ' UpdateDatabaseDate is not called and no log line is written.
        If IsDate(DatabaseDate) = True Then
            ' 01/01/2009 acts only as a floor. Databases dated earlier are left as they are, and
            ' after this test StepThreshold is reused to hold each step's threshold.
            If DatabaseDate >= StepThreshold Then
                ' Worked case: a database dated 01/01/2009 passes the floor and is earlier than
                ' every threshold, so it runs this block and every block after it. One dated
                ' 31/12/2008 never reaches this line.
                StepThreshold = Date.ParseExact("19/07/2009", "dd/MM/yyyy", Nothing)
                ' Each test compares against DatabaseDate as already moved on by the blocks above,
                ' so the blocks must stay in ascending date order. A block placed after a later
                ' one would never run, because DatabaseDate would already be past its threshold.
                If DatabaseDate < StepThreshold Then
                    ' Only a database that passed the floor and is still before 19/07/2009 calls
                    ' this first step. Anything earlier was already excluded by the floor test.
                    UpdateDB190709()
                    ' DatabaseDate moves only after the step's routine returns. Nothing here
                    ' catches an exception, so if a routine raises one, the later steps,
                    ' UpdateDatabaseDate and the log line are all skipped for this run.
                    DatabaseDate = StepThreshold
                    ' Each applied step appends a 10-character entry: vbNewLine (CR and LF), a
                    ' dash, six characters and a tilde. The six characters come from
                    ' CStr(DatabaseDate) at positions 1-2, 4-5 and 9-10. They form day, month and
                    ' two-digit year only when the current culture's short date is dd/MM/yyyy; for
                    ' 19/07/2009 they are "190709".
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If

                ' From here on, a database joins the chain at the first threshold later than its
                ' own date. For example, one dated 01/01/2010 fails the 19/07/2009 test and starts
                ' with this block.
                StepThreshold = Date.ParseExact("03/03/2010", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB030310()
                    DatabaseDate = StepThreshold
                    ' With a dd/MM/yyyy culture, CStr of 03/03/2010 is "03/03/2010". Positions
                    ' 1-2, 4-5 and 9-10 give "03", "03" and "10", so this block appends CR LF and
                    ' then "-030310~".
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If
                ' Because the test is strictly less than, a database dated exactly 15/11/2010
                ' skips this block. Its first step is the 13/04/2011 block.
                StepThreshold = Date.ParseExact("15/11/2010", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB151110()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If
                StepThreshold = Date.ParseExact("13/04/2011", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    ' When a database is older than both 13/04/2011 and 14/04/2011, one pass calls
                    ' UpdateDB130411 and lets it return before UpdateDB140411 is called.
                    UpdateDB130411()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If
                StepThreshold = Date.ParseExact("14/04/2011", "dd/MM/yyyy", Nothing)
                ' The test is strictly less than, so a database whose recorded date equals a
                ' threshold skips that step. A database at 13/04/2011 skips the 13/04/2011 block,
                ' starts with this one and then runs every later block.
                If DatabaseDate < StepThreshold Then
                    UpdateDB140411()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If
                ' Three thresholds fall within one week (13, 14 and 19 April 2011). A database
                ' dated 15/04/2011 therefore skips the first two and starts here.
                StepThreshold = Date.ParseExact("19/04/2011", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB190411()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If
                StepThreshold = Date.ParseExact("27/05/2011", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    ' Reached only when DatabaseDate is before 27/05/2011 after the earlier blocks
                    ' have moved it. In a full pass from an old database, DatabaseDate is
                    ' 19/04/2011 at this point.
                    UpdateDB270511()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If
                ' Each threshold is a separate literal, and nothing checks that it is later than
                ' the one before. Keeping the list ascending is left to whoever edits it.
                StepThreshold = Date.ParseExact("01/06/2011", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB010611()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If
                StepThreshold = Date.ParseExact("12/10/2011", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    ' The step here is the call to Update121011 together with the 12/10/2011
                    ' threshold above. As in every block, DatabaseDate moves only after the call
                    ' returns.
                    Update121011()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If
                ' A database dated between 12/10/2011 and 18/11/2011 starts its chain at this
                ' block, and its first log entry reads "191111".
                StepThreshold = Date.ParseExact("19/11/2011", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB191111()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If
                StepThreshold = Date.ParseExact("05/02/2012", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    ' If UpdateDB050212 raises an exception, UpdateLinkTable050212 is not called
                    ' and DatabaseDate keeps its earlier value, since nothing in this method
                    ' catches it.
                    UpdateDB050212()
                    DatabaseDate = StepThreshold
                    ' This is the only extra call that runs after DatabaseDate has already been
                    ' set to the new threshold. The extra calls in later blocks all run before the
                    ' date moves.
                    UpdateLinkTable050212()
                    ' The 050212 entry is appended only after UpdateLinkTable050212 returns. So
                    ' the log lists this step only when both calls in the block have completed.
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If
                StepThreshold = Date.ParseExact("19/02/2012", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB190212()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If
                ' The three March 2012 thresholds here and below (02, 05 and 10 March) are days
                ' apart. A database dated 03/03/2012 runs the 05/03/2012 block and the later ones,
                ' and skips this one.
                StepThreshold = Date.ParseExact("02/03/2012", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB020312()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If
                StepThreshold = Date.ParseExact("05/03/2012", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB050312()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If
                ' With a dd/MM/yyyy culture, this block's entry is CR LF followed by "-100312~",
                ' taken from "10/03/2012" at positions 1-2, 4-5 and 9-10.
                StepThreshold = Date.ParseExact("10/03/2012", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB100312()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If
                StepThreshold = Date.ParseExact("13/03/2012", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB130312()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If
                ' A database dated 13/03/2012 fails every test up to the one above and starts at
                ' this block. Its first entry reads "200412".
                StepThreshold = Date.ParseExact("20/04/2012", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB200412()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If
                StepThreshold = Date.ParseExact("21/05/2012", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB210512()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If
                ' The order of calls in a pass follows the order of the blocks in this method, not
                ' the order in which the routines are declared elsewhere.
                StepThreshold = Date.ParseExact("22/09/2012", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB220912()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If
                StepThreshold = Date.ParseExact("01/11/2012", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB011112()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If
                ' Only a database before 09/11/2012 runs this step. One dated 01/11/2012 skips the
                ' block above because the test is strictly less than, and starts here.
                StepThreshold = Date.ParseExact("09/11/2012", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB091112()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If
                StepThreshold = Date.ParseExact("06/12/2012", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB061212()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If
                ' A database dated anywhere from 06/12/2012 to 24/03/2013 begins at this block.
                ' The next two thresholds, 27/03/2013 and 03/04/2013, follow it within days.
                StepThreshold = Date.ParseExact("25/03/2013", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB250313()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If
                StepThreshold = Date.ParseExact("27/03/2013", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB270313()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If
                StepThreshold = Date.ParseExact("03/04/2013", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB030413()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If
                ' Each block can only move DatabaseDate forward, to its own threshold, so
                ' DatabaseDate never decreases during a pass.
                StepThreshold = Date.ParseExact("24/04/2013", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB240413()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If
                StepThreshold = Date.ParseExact("21/06/2013", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB210613()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If
                ' A database dated 21/06/2013 skips the block above and starts here. The value
                ' stored after this step is 25/10/2013.
                StepThreshold = Date.ParseExact("25/10/2013", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB251013()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If
                StepThreshold = Date.ParseExact("08/11/2013", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB081113()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If
                StepThreshold = Date.ParseExact("06/12/2013", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB061213()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If
                ' This block's entry, with a dd/MM/yyyy culture, is "-070214~" after CR LF. The
                ' first 2014 step is therefore logged as "070214".
                StepThreshold = Date.ParseExact("07/02/2014", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB070214()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If
                StepThreshold = Date.ParseExact("12/04/2014", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB120414()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If
                ' Four thresholds fall within ten days (12, 14, 15 and 21 April 2014). A database
                ' dated 14/04/2014 skips the first two and starts at the 15/04/2014 block.
                StepThreshold = Date.ParseExact("14/04/2014", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB140414()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If
                StepThreshold = Date.ParseExact("15/04/2014", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB150414()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If
                StepThreshold = Date.ParseExact("21/04/2014", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB210414()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If
                ' A database dated 21/04/2014 starts at this block, because 21/04/2014 is not
                ' earlier than the 21/04/2014 threshold above.
                StepThreshold = Date.ParseExact("27/05/2014", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB270514()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If
                StepThreshold = Date.ParseExact("13/09/2014", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB130914()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If
                ' This is the first block with more than one call before the date moves. All four
                ' calls must return before DatabaseDate becomes 19/09/2014.
                StepThreshold = Date.ParseExact("19/09/2014", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB190914()
                    ' These calls share the block with UpdateDB190914, so they run only in the run
                    ' that crosses 19/09/2014. They run in this order, after that routine and
                    ' before the date moves.
                    SubConBatch()
                    SubConJob()
                    ' If SubConJob raises an exception, SCDel is not called and DatabaseDate stays
                    ' before 19/09/2014. Any later call of this method made while DatabaseDate is
                    ' still below 19/09/2014 enters the whole block again.
                    SCDel()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If
                ' A database dated 19/09/2014 or later skips the block above, along with
                ' SubConBatch, SubConJob and SCDel. It can still run this one.
                StepThreshold = Date.ParseExact("25/10/2014", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB251014()
                    ' Runs only when a database crosses 25/10/2014, after UpdateDB251014 in the
                    ' same block.
                    UpdateEmailSetting()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If
                ' Thresholds 25/10/2014, 01/11/2014 and 08/11/2014 are one week apart. A database
                ' dated 26/10/2014 runs this block and the 08/11/2014 block, which includes
                ' JobMemo.
                StepThreshold = Date.ParseExact("01/11/2014", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB011114()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If
                StepThreshold = Date.ParseExact("08/11/2014", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    ' UpdateDB081114 returns before JobMemo is called. If UpdateDB081114 raises an
                    ' exception, JobMemo does not run in this pass.
                    UpdateDB081114()
                    ' Runs only when a database crosses 08/11/2014, after UpdateDB081114 and
                    ' before the date moves.
                    JobMemo()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If
                ' A database dated from 08/11/2014 up to 22/05/2015 starts here, and its first log
                ' entry reads "230515".
                StepThreshold = Date.ParseExact("23/05/2015", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB230515()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If
                StepThreshold = Date.ParseExact("25/09/2015", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    ' UpdateDB250915 and UpdateDB250915B are two calls within one step. The log
                    ' records a single "250915" entry for both.
                    UpdateDB250915()
                    ' Both routines belong to the 25/09/2015 step and run in this order. If the
                    ' second one raises an exception, the first has already run but the date is
                    ' not moved.
                    UpdateDB250915B()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If
                StepThreshold = Date.ParseExact("04/12/2015", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB041215()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If
                ' A database dated anywhere from 04/12/2015 up to 25/08/2017 starts at this block,
                ' since no threshold falls in between.
                StepThreshold = Date.ParseExact("26/08/2017", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB260817()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If
                StepThreshold = Date.ParseExact("25/05/2018", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB250518()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If
                ' The stored date after this step is 03/07/2018, so a database at that date begins
                ' its next pass at the 05/10/2018 block.
                StepThreshold = Date.ParseExact("03/07/2018", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB030718()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If
                StepThreshold = Date.ParseExact("05/10/2018", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB051018()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If
                ' A database dated 05/10/2018 skips everything above and starts here. Its entry,
                ' with a dd/MM/yyyy culture, is "-150819~".
                StepThreshold = Date.ParseExact("15/08/2019", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB150819()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If
                StepThreshold = Date.ParseExact("24/08/2019", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB240819()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If
                ' The 2019 thresholds (15/08, 24/08, 04/10, 18/10, 07/11 and 31/12) fall close
                ' together. A database dated 01/10/2019 runs this block and the three after it in
                ' 2019.
                StepThreshold = Date.ParseExact("04/10/2019", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB041019()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If
                StepThreshold = Date.ParseExact("18/10/2019", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB181019()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If
                StepThreshold = Date.ParseExact("07/11/2019", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB071119()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If
                ' With a dd/MM/yyyy culture, "31/12/2019" gives positions 1-2 "31", 4-5 "12" and
                ' 9-10 "19", so this entry reads "311219".
                StepThreshold = Date.ParseExact("31/12/2019", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB311219()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If
                StepThreshold = Date.ParseExact("04/04/2020", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB040420()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If
                ' A database dated 04/04/2020 is not earlier than the block above, so it starts at
                ' this 14/04/2020 block.
                StepThreshold = Date.ParseExact("14/04/2020", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB140420()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If
                StepThreshold = Date.ParseExact("27/07/2020", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB270720()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If
                StepThreshold = Date.ParseExact("17/08/2020", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB170820()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If

                ' Three thresholds fall within one week (20, 23 and 27 October 2020). A database
                ' dated 21/10/2020 runs the 23/10/2020 and 27/10/2020 blocks but not this one.
                StepThreshold = Date.ParseExact("20/10/2020", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB201020()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If

                StepThreshold = Date.ParseExact("23/10/2020", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB231020()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If

                StepThreshold = Date.ParseExact("27/10/2020", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB271020()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If

                ' A database dated 27/10/2020 starts at this block. Its first log entry reads
                ' "171220".
                StepThreshold = Date.ParseExact("17/12/2020", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB171220()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If

                StepThreshold = Date.ParseExact("25/01/2021", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB250121()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If

                ' DatabaseDate becomes 16/04/2021 after this step, so the next step a later pass
                ' can run is the 31/10/2021 block.
                StepThreshold = Date.ParseExact("16/04/2021", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB160421()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If
                StepThreshold = Date.ParseExact("31/10/2021", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB311021()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If

                ' A database dated 31/10/2021 skips the block above and starts at this 29/01/2022
                ' step.
                StepThreshold = Date.ParseExact("29/01/2022", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    'Database update 29/01/2022
                    UpdateDB290122()
                    DatabaseDate = StepThreshold
                    ' Builds the same 10-character entry as the single-line blocks; the log
                    ' offsets depend on that layout staying identical.
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & _
                        Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If

                ' A database dated from 29/01/2022 up to 22/03/2022 runs only this block and the
                ' ones after it.
                StepThreshold = Date.ParseExact("23/03/2022", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    'Database update 23/03/2022
                    UpdateDB230322()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & _
                        Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If

                StepThreshold = Date.ParseExact("07/04/2023", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    ' The threshold on the line above, not the routine's name, decides when this
                    ' block runs and is the date recorded once it finishes.
                    UpdateDB310323()
                    ' For example, a database dated 31/03/2023 is still earlier than 07/04/2023,
                    ' so it runs this step, and the entry is recorded as "070423".
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If

                StepThreshold = Date.ParseExact("03/11/2023", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    ' As above, the 03/11/2023 threshold governs this step and is the date stored
                    ' after it, whatever the routine is called.
                    UpdateDB281023()
                    ' For example, a database dated 28/10/2023 still runs this block, because
                    ' 28/10/2023 is earlier than 03/11/2023, and its entry reads "031123".
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If

                ' A database dated 03/11/2023 skips the block above and starts here. DatabaseDate
                ' is 25/02/2024 once this step returns.
                StepThreshold = Date.ParseExact("25/02/2024", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB250224()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If

                StepThreshold = Date.ParseExact("21/03/2024", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB210324()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If

                ' The 2024 thresholds 01/04, 01/05, 16/05 and 06/06 fall within about two months.
                ' A database dated 02/04/2024 runs the 01/05/2024 block and every block after it.
                StepThreshold = Date.ParseExact("01/04/2024", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB010424()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If

                StepThreshold = Date.ParseExact("01/05/2024", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB010524()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If

                StepThreshold = Date.ParseExact("16/05/2024", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB160524()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If

                ' With a dd/MM/yyyy culture, this block logs "060624", from positions 1-2, 4-5 and
                ' 9-10 of "06/06/2024".
                StepThreshold = Date.ParseExact("06/06/2024", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB060624()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If

                StepThreshold = Date.ParseExact("26/07/2024", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB260724()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If

                ' A database dated 26/07/2024 starts at this block, and its first log entry reads
                ' "180425".
                StepThreshold = Date.ParseExact("18/04/2025", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB180425()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If

                StepThreshold = Date.ParseExact("07/09/2025", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB070925()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If

                ' A database dated 07/09/2025 runs this block and the 01/11/2025 block below. Its
                ' UpdateDetail ends up 20 characters long.
                StepThreshold = Date.ParseExact("11/10/2025", "dd/MM/yyyy", Nothing)
                If DatabaseDate < StepThreshold Then
                    UpdateDB111025()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If

                ' Add any new step below this block and above UpdateDatabaseDate, with a threshold
                ' later than 01/11/2025, so the ascending order that every test relies on still
                ' holds.
                StepThreshold = Date.ParseExact("01/11/2025", "dd/MM/yyyy", Nothing)
                ' A database dated exactly 01/11/2025 fails this test as well, so it passes
                ' through every block without running a step and leaves UpdateDetail empty.
                If DatabaseDate < StepThreshold Then
                    UpdateDB011125()
                    DatabaseDate = StepThreshold
                    UpdateDetail = UpdateDetail & vbNewLine & "-" & Mid(CStr(DatabaseDate), 1, 2) & Mid(CStr(DatabaseDate), 4, 2) & Mid(CStr(DatabaseDate), 9, 2) & "~"
                End If

                ' Called whenever the two date checks above passed, including when no step ran, in
                ' which case DatabaseDate is unchanged. It is not reached for a non-date value or
                ' a date before 01/01/2009.
                UpdateDatabaseDate()
                ' Worked case: a database dated 07/09/2025 builds CR LF "-111025~" CR LF
                ' "-011125~", which is 20 characters. Mid at 4 gives "111025"; 20-6 is 14, and Mid
                ' at 14 gives "011125". With a single entry, Len is 10, so both slices start at 4
                ' and give the same text. A database dated 01/01/2009 runs all 80 blocks, so the
                ' length is 800 and the slices give "190709" and "011125".
                If UpdateDetail <> "" Then
                    ' Entries are appended in ascending date order. So the slice taken from the
                    ' start of UpdateDetail falls inside the earliest applied step's entry, and
                    ' the slice counted back from Len falls inside the latest one's. Both offsets
                    ' rely on every entry keeping the same 10-character layout, so changing
                    ' vbNewLine, the dash or the tilde in any block shifts them.
                    WriteDailyLogRecord("Database update; " & Mid(UpdateDetail, 4, 6) & " to " & Mid(UpdateDetail, Len(UpdateDetail) - 6, 6))
                End If

            End If

        End If

    End Sub


End Class
