''' <summary>
''' Keeps one reusable instance of each of the application's forms in public module-level fields,
''' with an EnsureDialogNNNN function per form that makes its field usable before the caller works
''' with it. Most functions inspect the current instance: a form whose m_b오류발생 flag is set is
''' disposed and dropped, an unflagged one is shown again, and any exception on that path drops the
''' instance too, for example Show on a form that closing already disposed. Whenever the field ends
''' up Nothing, a fresh form is constructed but not shown, so the caller must display it.
''' EnsureDialog0093 and dispose0093 work as a pair to hide and reuse one form without the Show
''' step.
''' </summary>
Module Dialog
    ''' <summary>
    ''' Handled only by EnsureDialog0093 and dispose0093. The first rebuilds the form when it is
    ''' flagged or broken, and the second hides it, so one instance can be put away and brought back
    ''' many times.
    ''' </summary>
    Public Dialog0093 As DialogForm0093

    ''' <summary>
    ''' Each field below holds at most one instance of its form for the whole program. Nothing means
    ''' there is no instance yet or the last one was discarded, and the matching Ensure function
    ''' fills the field.
    ''' </summary>
    Public Dialog1100 As EstimateManagementForm
    Public Dialog1200 As PurchaseOrderForm
    Public Dialog2010 As DialogForm2010
    Public Dialog2020 As SalesBatchForm
    Public Dialog2030 As CardReceiptBatchForm
    Public Dialog2032 As OpenMarketDepositForm
    Public Dialog2100 As VoucherListForm
    Public Dialog2101 As DialogForm2101
    Public Dialog2102 As VoucherForm
    Public Dialog2110 As VoucherEntryForm
    Public Dialog2120 As PurchaseSalesVoucherForm2
    Public Dialog2200 As AfterSalesLedgerForm
    Public Dialog2310 As DialogForm2310
    Public Dialog2330 As DialogForm2330
    Public Dialog2510 As SettlementReportForm
    Public Dialog2530 As SettlementReportForm2

    Public Dialog3001 As DialogForm3001
    Public Dialog3005 As DialogForm3005
    Public Dialog3006 As DialogForm3006
    Public Dialog3010 As DialogForm3010
    Public Dialog3020 As BankBalanceForm
    Public Dialog3030 As CardBalanceForm
    Public Dialog3040 As NoteLedgerForm
    Public Dialog3070 As DialogForm3070
    Public Dialog3100 As SubLedgerForm
    Public Dialog3160 As DialogForm3160
    Public Dialog3210 As DailySummaryForm
    Public Dialog3220 As DialogForm3220
    Public Dialog3230 As TrialBalanceForm
    Public Dialog3240 As JournalForm
    Public Dialog3310 As DialogForm3310
    Public Dialog3320 As DialogForm3320
    ''' <summary>
    ''' Dialog3330, Dialog3340 and Dialog3350 share the DialogForm3310 type with Dialog3310 but are
    ''' separate fields, so each would hold its own instance; EnsureDialog3310 reads and writes only
    ''' Dialog3310.
    ''' </summary>
    Public Dialog3330 As DialogForm3310
    Public Dialog3340 As DialogForm3310
    Public Dialog3350 As DialogForm3310

    Public Dialog4100 As ProductStockLedgerForm
    Public Dialog4102 As ProductStockLedgerForm2
    Public Dialog4110 As StockLedgerByProductForm
    Public Dialog4120 As StockComparisonForm
    Public Dialog4200 As DialogForm4200
    Public Dialog4210 As DialogForm4210
    Public Dialog4220 As ItemSearchForm
    Public Dialog4222 As SalesMarginSummaryForm
    Public Dialog4230 As DialogForm4230
    Public Dialog4300 As ProductAsSummaryForm
    Public Dialog4330 As DialogForm4330

    Public Dialog5100 As ClientMasterForm
    Public Dialog5210 As ElectronicDocumentForm
    Public Dialog5300 As BalanceReceivableForm
    Public Dialog5302 As CustomerBalanceForm
    Public Dialog5310 As ClientLedgerForm
    Public Dialog5330 As DialogForm5330

    Public Dialog5600 As DialogForm5600
    Public Dialog5602 As DialogForm5602
    Public Dialog5604 As DialogForm5604
    Public Dialog5606 As SalesProfitByVendorForm
    Public Dialog5610 As CustomerRecentTradesForm
    Public Dialog5620 As DialogForm5620
    Public Dialog5621 As DialogForm5621
    Public Dialog5622 As DialogForm5622
    Public Dialog5630 As DialogForm5630
    Public Dialog5640 As DialogForm5640
    Public Dialog5700 As DialogForm5700
    Public Dialog5710 As DialogForm5710
    Public Dialog5720 As DialogForm5720
    Public Dialog5800 As ProductAsSummaryForm2
    Public Dialog6010 As BusinessPlaceInfoForm
    Public Dialog6012 As WarehouseForm
    Public Dialog6100 As ProductMasterForm
    Public Dialog6160 As AssemblyInfoForm
    Public Dialog6170 As DialogForm6170
    Public Dialog6171 As PriceGradeForm
    Public Dialog6172 As ProductPriceGradeForm
    Public Dialog6200 As BankAccountForm
    Public Dialog6300 As CardListForm
    Public Dialog6400 As AccountSubjectForm
    Public Dialog6500 As EmployeeMasterForm
    Public Dialog7010 As EnvironmentSettingsForm
    Public Dialog7011 As DialogForm7011
    Public Dialog8001 As FullDataResetForm
    Public Dialog8002 As TransactionResetForm
    Public Dialog8003 As ImportMasterForm
    Public Dialog8004 As CarryForwardForm
    Public Dialog8005 As PastDataDeleteForm

    ''' <summary>
    ''' Makes Dialog1100 refer to a usable EstimateManagementForm. On the first call the field is
    ''' Nothing, so the Try body is skipped and a hidden form is constructed. A later call with the
    ''' flag clear shows the same object again with whatever state it kept. A call after the user
    ''' closed it (closing disposes a modeless form) throws from Show, and the Catch drops the
    ''' instance so a new one is built.
    ''' </summary>
    Public Function EnsureDialog1100() As Boolean
        Try
            ' Nothing here means first use or a discarded instance; the Try body is skipped and
            ' the construction step below handles it.
            If Dialog1100 IsNot Nothing Then
                ' Checked before Show so that a form which raised the flag is never brought back
                ' to the screen; it is replaced instead.
                If Dialog1100.m_b오류발생 Then
                    Dialog1100.Dispose()
                    ' Clearing the field is what makes the construction step below run; disposing
                    ' alone would leave the field pointing at a dead form.
                    Dialog1100 = Nothing
                Else
                    ' Show is modeless and returns at once. On a disposed form it throws
                    ' ObjectDisposedException, which sends control to the Catch.
                    Dialog1100.Show()
                End If
            End If
        Catch _E As Exception
            ' The failed instance may already be disposed or half broken, so its own Dispose is
            ' wrapped and any error from it ignored; the field must be cleared regardless.
            Try
                Dialog1100.Dispose()
            Catch _RE As Exception
            End Try
            ' Reached for any exception, including one from Dispose in the flagged branch, so no
            ' path through the Try leaves a faulted instance in the field.
            Dialog1100 = Nothing
        End Try
        ' Runs after both the normal path and the Catch path. It sits outside the Try, so an
        ' exception from the constructor reaches the caller and the field stays Nothing.
        If Dialog1100 Is Nothing Then
            ' The new form is created but not shown, so the caller must display it; a reused
            ' instance has already been shown above.
            Dialog1100 = New EstimateManagementForm
        End If
        ' True is the only value returned, so the result carries no success information; failure
        ' shows up only as an exception from the constructor.
        Return True
    End Function

    ''' <summary>
    ''' Applies the same reuse-or-rebuild sequence to Dialog1200 and PurchaseOrderForm. Two
    ''' consecutive calls leave the field on the same object as long as its flag stays clear and it
    ''' has not been disposed in between.
    ''' </summary>
    Public Function EnsureDialog1200() As Boolean
        Try
            If Dialog1200 IsNot Nothing Then
                If Dialog1200.m_b오류발생 Then
                    Dialog1200.Dispose()
                    Dialog1200 = Nothing
                Else
                    Dialog1200.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog1200.Dispose()
            Catch _RE As Exception
            End Try
            Dialog1200 = Nothing
        End Try
        If Dialog1200 Is Nothing Then
            Dialog1200 = New PurchaseOrderForm
        End If
        Return True
    End Function

    ''' <summary>
    ''' Unlike the other Ensure functions, this one does not read m_b오류발생. An existing Dialog2101 is
    ''' shown again unless Show throws, and only then is it dropped and rebuilt.
    ''' </summary>
    Public Function EnsureDialog2101() As Boolean
        Try
            If Dialog2101 IsNot Nothing Then
                ' A disposed instance makes this Show throw, which is the only way this function
                ' discards an existing form.
                Dialog2101.Show()
            End If
        Catch _E As Exception
            Try
                Dialog2101.Dispose()
            Catch _RE As Exception
            End Try
            Dialog2101 = Nothing
        End Try
        If Dialog2101 Is Nothing Then
            ' Placement and TopMost are set only when the form is created; a reused instance stays
            ' wherever it was moved to.
            Dialog2101 = New DialogForm2101
            ' Bounds.Right is the primary monitor's right edge in screen coordinates, so the form
            ' is placed against that edge even when other monitors exist.
            Dim ScnWidth As Integer = Screen.PrimaryScreen.Bounds.Right
            Dialog2101.Top = 0
            ' Example: a primary screen whose bounds end at 1920 and a form 400 wide give Left =
            ' 1520, so the form's right edge meets the screen's right edge.
            Dialog2101.Left = ScnWidth - Dialog2101.Width
            ' TopMost keeps this window above non-topmost windows, including the application's
            ' other forms, once it is displayed.
            Dialog2101.TopMost = True
        End If
        Return True
    End Function

    ''' <summary>
    ''' Reuses Dialog2100, a VoucherListForm, while its flag is clear. A second call right after the
    ''' first therefore shows the very object the first call created instead of opening another
    ''' window.
    ''' </summary>
    Public Function EnsureDialog2100() As Boolean
        Try
            If Dialog2100 IsNot Nothing Then
                If Dialog2100.m_b오류발생 Then
                    Dialog2100.Dispose()
                    Dialog2100 = Nothing
                Else
                    Dialog2100.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog2100.Dispose()
            Catch _RE As Exception
            End Try
            Dialog2100 = Nothing
        End Try
        If Dialog2100 Is Nothing Then
            Dialog2100 = New VoucherListForm
        End If
        Return True
    End Function

    ''' <summary>
    ''' For Dialog2102, a set m_b오류발생 flag means the form itself has marked the instance for
    ''' replacement. This function disposes it, which also tears down its window if that window is
    ''' still open, and then builds a new VoucherForm.
    ''' </summary>
    Public Function EnsureDialog2102() As Boolean
        Try
            If Dialog2102 IsNot Nothing Then
                If Dialog2102.m_b오류발생 Then
                    Dialog2102.Dispose()
                    Dialog2102 = Nothing
                Else
                    Dialog2102.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog2102.Dispose()
            Catch _RE As Exception
            End Try
            Dialog2102 = Nothing
        End Try
        If Dialog2102 Is Nothing Then
            Dialog2102 = New VoucherForm
        End If
        Return True
    End Function

    ''' <summary>
    ''' Covers the case where the user hid the VoucherEntryForm in Dialog2110 rather than closing
    ''' it. The object is still alive, Show makes it visible again, and its controls keep their
    ''' contents.
    ''' </summary>
    Public Function EnsureDialog2110() As Boolean
        Try
            If Dialog2110 IsNot Nothing Then
                If Dialog2110.m_b오류발생 Then
                    Dialog2110.Dispose()
                    Dialog2110 = Nothing
                Else
                    Dialog2110.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog2110.Dispose()
            Catch _RE As Exception
            End Try
            Dialog2110 = Nothing
        End Try
        If Dialog2110 Is Nothing Then
            Dialog2110 = New VoucherEntryForm
        End If
        Return True
    End Function

    ''' <summary>
    ''' Dialog2120 holds a PurchaseSalesVoucherForm2. If Dispose in the flagged branch throws,
    ''' control goes to the Catch, which tries Dispose once more, ignores a second failure and still
    ''' clears the field.
    ''' </summary>
    Public Function EnsureDialog2120() As Boolean
        Try
            If Dialog2120 IsNot Nothing Then
                If Dialog2120.m_b오류발생 Then
                    Dialog2120.Dispose()
                    Dialog2120 = Nothing
                Else
                    Dialog2120.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog2120.Dispose()
            Catch _RE As Exception
            End Try
            Dialog2120 = Nothing
        End Try
        If Dialog2120 Is Nothing Then
            Dialog2120 = New PurchaseSalesVoucherForm2
        End If
        Return True
    End Function

    ''' <summary>
    ''' If the AfterSalesLedgerForm constructor throws, the exception leaves this function and
    ''' Dialog2200 stays Nothing, so the next call simply tries construction again.
    ''' </summary>
    Public Function EnsureDialog2200() As Boolean
        Try
            If Dialog2200 IsNot Nothing Then
                If Dialog2200.m_b오류발생 Then
                    Dialog2200.Dispose()
                    Dialog2200 = Nothing
                Else
                    Dialog2200.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog2200.Dispose()
            Catch _RE As Exception
            End Try
            Dialog2200 = Nothing
        End Try
        If Dialog2200 Is Nothing Then
            Dialog2200 = New AfterSalesLedgerForm
        End If
        Return True
    End Function

    ''' <summary>
    ''' Callers should run this before touching Dialog2310, because until it has run the field may
    ''' be Nothing or may point at a disposed DialogForm2330-style instance of DialogForm2310.
    ''' </summary>
    Public Function EnsureDialog2310() As Boolean
        Try
            If Dialog2310 IsNot Nothing Then
                If Dialog2310.m_b오류발생 Then
                    Dialog2310.Dispose()
                    Dialog2310 = Nothing
                Else
                    Dialog2310.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog2310.Dispose()
            Catch _RE As Exception
            End Try
            Dialog2310 = Nothing
        End Try
        If Dialog2310 Is Nothing Then
            Dialog2310 = New DialogForm2310
        End If
        Return True
    End Function

    ''' <summary>
    ''' For Dialog2330, recovery from a failed Show has one visible result: a new DialogForm2330 in
    ''' the field that has not been shown yet.
    ''' </summary>
    Public Function EnsureDialog2330() As Boolean
        Try
            If Dialog2330 IsNot Nothing Then
                If Dialog2330.m_b오류발생 Then
                    Dialog2330.Dispose()
                    Dialog2330 = Nothing
                Else
                    Dialog2330.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog2330.Dispose()
            Catch _RE As Exception
            End Try
            Dialog2330 = Nothing
        End Try
        If Dialog2330 Is Nothing Then
            Dialog2330 = New DialogForm2330
        End If
        Return True
    End Function

    ''' <summary>
    ''' Returns True on its only return, so a caller's test of the result for Dialog2510 always
    ''' passes; only an exception from the SettlementReportForm constructor can stop the caller.
    ''' </summary>
    Public Function EnsureDialog2510() As Boolean
        Try
            If Dialog2510 IsNot Nothing Then
                If Dialog2510.m_b오류발생 Then
                    Dialog2510.Dispose()
                    Dialog2510 = Nothing
                Else
                    Dialog2510.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog2510.Dispose()
            Catch _RE As Exception
            End Try
            Dialog2510 = Nothing
        End Try
        If Dialog2510 Is Nothing Then
            Dialog2510 = New SettlementReportForm
        End If
        Return True
    End Function

    ''' <summary>
    ''' Dialog2530 is typed SettlementReportForm2 and is separate from Dialog2510, so the two forms
    ''' are kept and rebuilt independently; flagging one never discards the other.
    ''' </summary>
    Public Function EnsureDialog2530() As Boolean
        Try
            If Dialog2530 IsNot Nothing Then
                If Dialog2530.m_b오류발생 Then
                    Dialog2530.Dispose()
                    Dialog2530 = Nothing
                Else
                    Dialog2530.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog2530.Dispose()
            Catch _RE As Exception
            End Try
            Dialog2530 = Nothing
        End Try
        If Dialog2530 Is Nothing Then
            Dialog2530 = New SettlementReportForm2
        End If
        Return True
    End Function

    ''' <summary>
    ''' First-call trace for Dialog3001: the field starts as Nothing and the Try body does nothing.
    ''' A DialogForm3001 is then constructed without being shown, and True is returned while the
    ''' window is still hidden.
    ''' </summary>
    Public Function EnsureDialog3001() As Boolean
        Try
            If Dialog3001 IsNot Nothing Then
                If Dialog3001.m_b오류발생 Then
                    Dialog3001.Dispose()
                    Dialog3001 = Nothing
                Else
                    Dialog3001.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog3001.Dispose()
            Catch _RE As Exception
            End Try
            Dialog3001 = Nothing
        End Try
        If Dialog3001 Is Nothing Then
            Dialog3001 = New DialogForm3001
        End If
        Return True
    End Function

    ''' <summary>
    ''' Dialog3005 is cleared to Nothing before a replacement is constructed, so if the
    ''' DialogForm3005 constructor fails, the field never keeps pointing at the discarded form.
    ''' </summary>
    Public Function EnsureDialog3005() As Boolean
        Try
            If Dialog3005 IsNot Nothing Then
                If Dialog3005.m_b오류발생 Then
                    Dialog3005.Dispose()
                    Dialog3005 = Nothing
                Else
                    Dialog3005.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog3005.Dispose()
            Catch _RE As Exception
            End Try
            Dialog3005 = Nothing
        End Try
        If Dialog3005 Is Nothing Then
            Dialog3005 = New DialogForm3005
        End If
        Return True
    End Function

    ''' <summary>
    ''' Keeps Dialog3006 at one DialogForm3006 for the whole program. Because the field lives in a
    ''' module, every caller shares the same instance and sees the same state.
    ''' </summary>
    Public Function EnsureDialog3006() As Boolean
        Try
            If Dialog3006 IsNot Nothing Then
                If Dialog3006.m_b오류발생 Then
                    Dialog3006.Dispose()
                    Dialog3006 = Nothing
                Else
                    Dialog3006.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog3006.Dispose()
            Catch _RE As Exception
            End Try
            Dialog3006 = Nothing
        End Try
        If Dialog3006 Is Nothing Then
            Dialog3006 = New DialogForm3006
        End If
        Return True
    End Function

    ''' <summary>
    ''' Runs the same checks for Dialog3010, but builds each new DialogForm3010 with False passed to
    ''' its constructor. Every instance created here gets that argument, so code that wants another
    ''' value must construct the form itself.
    ''' </summary>
    Public Function EnsureDialog3010() As Boolean
        Try
            If Dialog3010 IsNot Nothing Then
                If Dialog3010.m_b오류발생 Then
                    Dialog3010.Dispose()
                    Dialog3010 = Nothing
                Else
                    Dialog3010.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog3010.Dispose()
            Catch _RE As Exception
            End Try
            Dialog3010 = Nothing
        End Try
        If Dialog3010 Is Nothing Then
            ' The argument is fixed at creation; a reused instance keeps whatever value it was
            ' built with.
            Dialog3010 = New DialogForm3010(False)
        End If
        Return True
    End Function

    ''' <summary>
    ''' For Dialog3020, the flag is read before Show. A BankBalanceForm that has raised it is
    ''' disposed without being displayed again, and the caller receives a fresh hidden instance.
    ''' </summary>
    Public Function EnsureDialog3020() As Boolean
        Try
            If Dialog3020 IsNot Nothing Then
                If Dialog3020.m_b오류발생 Then
                    Dialog3020.Dispose()
                    Dialog3020 = Nothing
                Else
                    Dialog3020.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog3020.Dispose()
            Catch _RE As Exception
            End Try
            Dialog3020 = Nothing
        End Try
        If Dialog3020 Is Nothing Then
            Dialog3020 = New BankBalanceForm
        End If
        Return True
    End Function

    ''' <summary>
    ''' Trace for Dialog3030 after the user closed the CardBalanceForm: the flag may be clear, so
    ''' Show is called on the disposed object and throws ObjectDisposedException. The Catch then
    ''' clears the field and a new form is made.
    ''' </summary>
    Public Function EnsureDialog3030() As Boolean
        Try
            If Dialog3030 IsNot Nothing Then
                If Dialog3030.m_b오류발생 Then
                    Dialog3030.Dispose()
                    Dialog3030 = Nothing
                Else
                    Dialog3030.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog3030.Dispose()
            Catch _RE As Exception
            End Try
            Dialog3030 = Nothing
        End Try
        If Dialog3030 Is Nothing Then
            Dialog3030 = New CardBalanceForm
        End If
        Return True
    End Function

    ''' <summary>
    ''' Because the field is public, any code that sets Dialog3070 to Nothing makes the next call
    ''' construct a new DialogForm3070 instead of reusing the old one.
    ''' </summary>
    Public Function EnsureDialog3070() As Boolean
        Try
            If Dialog3070 IsNot Nothing Then
                If Dialog3070.m_b오류발생 Then
                    Dialog3070.Dispose()
                    Dialog3070 = Nothing
                Else
                    Dialog3070.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog3070.Dispose()
            Catch _RE As Exception
            End Try
            Dialog3070 = Nothing
        End Try
        If Dialog3070 Is Nothing Then
            Dialog3070 = New DialogForm3070
        End If
        Return True
    End Function

    ''' <summary>
    ''' For Dialog3160, a call made while the DialogForm3160 is already visible does not open a
    ''' second window; Show is applied to the same object.
    ''' </summary>
    Public Function EnsureDialog3160() As Boolean
        Try
            If Dialog3160 IsNot Nothing Then
                If Dialog3160.m_b오류발생 Then
                    Dialog3160.Dispose()
                    Dialog3160 = Nothing
                Else
                    Dialog3160.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog3160.Dispose()
            Catch _RE As Exception
            End Try
            Dialog3160 = Nothing
        End Try
        If Dialog3160 Is Nothing Then
            Dialog3160 = New DialogForm3160
        End If
        Return True
    End Function

    ''' <summary>
    ''' Dialog3210 keeps one DailySummaryForm. A reused form is not reconstructed, so anything it
    ''' loaded earlier stays until the form refreshes itself or is replaced.
    ''' </summary>
    Public Function EnsureDialog3210() As Boolean
        Try
            If Dialog3210 IsNot Nothing Then
                If Dialog3210.m_b오류발생 Then
                    Dialog3210.Dispose()
                    Dialog3210 = Nothing
                Else
                    Dialog3210.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog3210.Dispose()
            Catch _RE As Exception
            End Try
            Dialog3210 = Nothing
        End Try
        If Dialog3210 Is Nothing Then
            Dialog3210 = New DailySummaryForm
        End If
        Return True
    End Function

    ''' <summary>
    ''' After a normal return Dialog3220 is never Nothing. It is either the earlier DialogForm3220,
    ''' now shown, or a new one not yet shown, and the caller has to handle both states.
    ''' </summary>
    Public Function EnsureDialog3220() As Boolean
        Try
            If Dialog3220 IsNot Nothing Then
                If Dialog3220.m_b오류발생 Then
                    Dialog3220.Dispose()
                    Dialog3220 = Nothing
                Else
                    Dialog3220.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog3220.Dispose()
            Catch _RE As Exception
            End Try
            Dialog3220 = Nothing
        End Try
        If Dialog3220 Is Nothing Then
            Dialog3220 = New DialogForm3220
        End If
        Return True
    End Function

    ''' <summary>
    ''' For Dialog3230, both the flag branch and the Catch end with the field at Nothing, which is
    ''' the one condition that triggers construction of a TrialBalanceForm afterwards.
    ''' </summary>
    Public Function EnsureDialog3230() As Boolean
        Try
            If Dialog3230 IsNot Nothing Then
                If Dialog3230.m_b오류발생 Then
                    Dialog3230.Dispose()
                    Dialog3230 = Nothing
                Else
                    Dialog3230.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog3230.Dispose()
            Catch _RE As Exception
            End Try
            Dialog3230 = Nothing
        End Try
        If Dialog3230 Is Nothing Then
            Dialog3230 = New TrialBalanceForm
        End If
        Return True
    End Function

    ''' <summary>
    ''' For Dialog3240, the nested Try around Dispose is there because disposing a JournalForm whose
    ''' Show has just failed can fail as well, and the outer recovery must still reach the
    ''' assignment to Nothing.
    ''' </summary>
    Public Function EnsureDialog3240() As Boolean
        Try
            If Dialog3240 IsNot Nothing Then
                If Dialog3240.m_b오류발생 Then
                    Dialog3240.Dispose()
                    Dialog3240 = Nothing
                Else
                    Dialog3240.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog3240.Dispose()
            Catch _RE As Exception
            End Try
            Dialog3240 = Nothing
        End Try
        If Dialog3240 Is Nothing Then
            Dialog3240 = New JournalForm
        End If
        Return True
    End Function

    ''' <summary>
    ''' Serves only Dialog3310. The other fields typed DialogForm3310 are not read or written here,
    ''' so each keeps its own instance.
    ''' </summary>
    Public Function EnsureDialog3310() As Boolean
        Try
            If Dialog3310 IsNot Nothing Then
                If Dialog3310.m_b오류발생 Then
                    Dialog3310.Dispose()
                    Dialog3310 = Nothing
                Else
                    Dialog3310.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog3310.Dispose()
            Catch _RE As Exception
            End Try
            Dialog3310 = Nothing
        End Try
        If Dialog3310 Is Nothing Then
            Dialog3310 = New DialogForm3310
        End If
        Return True
    End Function

    ''' <summary>
    ''' Hands back the same DialogForm3320 in Dialog3320 across calls until its flag is set, it is
    ''' disposed, or the field is cleared elsewhere.
    ''' </summary>
    Public Function EnsureDialog3320() As Boolean
        Try
            If Dialog3320 IsNot Nothing Then
                If Dialog3320.m_b오류발생 Then
                    Dialog3320.Dispose()
                    Dialog3320 = Nothing
                Else
                    Dialog3320.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog3320.Dispose()
            Catch _RE As Exception
            End Try
            Dialog3320 = Nothing
        End Try
        If Dialog3320 Is Nothing Then
            Dialog3320 = New DialogForm3320
        End If
        Return True
    End Function

    ''' <summary>
    ''' Handles Dialog4102, typed ProductStockLedgerForm2, independently of Dialog4100, so the forms
    ''' held by the two fields can exist at the same time.
    ''' </summary>
    Public Function EnsureDialog4102() As Boolean
        Try
            If Dialog4102 IsNot Nothing Then
                If Dialog4102.m_b오류발생 Then
                    Dialog4102.Dispose()
                    Dialog4102 = Nothing
                Else
                    Dialog4102.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog4102.Dispose()
            Catch _RE As Exception
            End Try
            Dialog4102 = Nothing
        End Try
        If Dialog4102 Is Nothing Then
            Dialog4102 = New ProductStockLedgerForm2
        End If
        Return True
    End Function

    ''' <summary>
    ''' Covers a ProductStockLedgerForm in Dialog4100 that raised its flag while still open. Dispose
    ''' tears the window down, the field is cleared, and a fresh hidden form replaces it within the
    ''' same call.
    ''' </summary>
    Public Function EnsureDialog4100() As Boolean
        Try
            If Dialog4100 IsNot Nothing Then
                If Dialog4100.m_b오류발생 Then
                    Dialog4100.Dispose()
                    Dialog4100 = Nothing
                Else
                    Dialog4100.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog4100.Dispose()
            Catch _RE As Exception
            End Try
            Dialog4100 = Nothing
        End Try
        If Dialog4100 Is Nothing Then
            Dialog4100 = New ProductStockLedgerForm
        End If
        Return True
    End Function

    ''' <summary>
    ''' For Dialog4110, if reading the flag or calling Show fails for any reason, the Catch treats
    ''' the StockLedgerByProductForm as unusable instead of letting the error reach the caller.
    ''' </summary>
    Public Function EnsureDialog4110() As Boolean
        Try
            If Dialog4110 IsNot Nothing Then
                If Dialog4110.m_b오류발생 Then
                    Dialog4110.Dispose()
                    Dialog4110 = Nothing
                Else
                    Dialog4110.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog4110.Dispose()
            Catch _RE As Exception
            End Try
            Dialog4110 = Nothing
        End Try
        If Dialog4110 Is Nothing Then
            Dialog4110 = New StockLedgerByProductForm
        End If
        Return True
    End Function

    ''' <summary>
    ''' For Dialog4120, the return value does not tell the caller whether a StockComparisonForm was
    ''' reused or newly built; only a reused instance receives Show in this function.
    ''' </summary>
    Public Function EnsureDialog4120() As Boolean
        Try
            If Dialog4120 IsNot Nothing Then
                If Dialog4120.m_b오류발생 Then
                    Dialog4120.Dispose()
                    Dialog4120 = Nothing
                Else
                    Dialog4120.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog4120.Dispose()
            Catch _RE As Exception
            End Try
            Dialog4120 = Nothing
        End Try
        If Dialog4120 Is Nothing Then
            Dialog4120 = New StockComparisonForm
        End If
        Return True
    End Function

    ''' <summary>
    ''' For Dialog4200, a DialogForm4200 disposed by its own code rather than by the user, with its
    ''' flag clear, follows the same recovery: Show throws and a new instance is constructed.
    ''' </summary>
    Public Function EnsureDialog4200() As Boolean
        Try
            If Dialog4200 IsNot Nothing Then
                If Dialog4200.m_b오류발생 Then
                    Dialog4200.Dispose()
                    Dialog4200 = Nothing
                Else
                    Dialog4200.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog4200.Dispose()
            Catch _RE As Exception
            End Try
            Dialog4200 = Nothing
        End Try
        If Dialog4200 Is Nothing Then
            Dialog4200 = New DialogForm4200
        End If
        Return True
    End Function

    ''' <summary>
    ''' For Dialog4210, the order is flag check, then Show, then construction when the field is
    ''' empty. One pass can both discard and create, but it never shows the new DialogForm4210.
    ''' </summary>
    Public Function EnsureDialog4210() As Boolean
        Try
            If Dialog4210 IsNot Nothing Then
                If Dialog4210.m_b오류발생 Then
                    Dialog4210.Dispose()
                    Dialog4210 = Nothing
                Else
                    Dialog4210.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog4210.Dispose()
            Catch _RE As Exception
            End Try
            Dialog4210 = Nothing
        End Try
        If Dialog4210 Is Nothing Then
            Dialog4210 = New DialogForm4210
        End If
        Return True
    End Function

    ''' <summary>
    ''' Dialog4220 holds an ItemSearchForm that persists between calls, so reopening it reuses the
    ''' object instead of constructing it again.
    ''' </summary>
    Public Function EnsureDialog4220() As Boolean
        Try
            If Dialog4220 IsNot Nothing Then
                If Dialog4220.m_b오류발생 Then
                    Dialog4220.Dispose()
                    Dialog4220 = Nothing
                Else
                    Dialog4220.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog4220.Dispose()
            Catch _RE As Exception
            End Try
            Dialog4220 = Nothing
        End Try
        If Dialog4220 Is Nothing Then
            Dialog4220 = New ItemSearchForm
        End If
        Return True
    End Function

    ''' <summary>
    ''' For Dialog4222, a set flag costs one extra construction, and the old SalesMarginSummaryForm
    ''' is disposed right away rather than left for garbage collection.
    ''' </summary>
    Public Function EnsureDialog4222() As Boolean
        Try
            If Dialog4222 IsNot Nothing Then
                If Dialog4222.m_b오류발생 Then
                    Dialog4222.Dispose()
                    Dialog4222 = Nothing
                Else
                    Dialog4222.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog4222.Dispose()
            Catch _RE As Exception
            End Try
            Dialog4222 = Nothing
        End Try
        If Dialog4222 Is Nothing Then
            Dialog4222 = New SalesMarginSummaryForm
        End If
        Return True
    End Function

    ''' <summary>
    ''' For Dialog4230, every kind of failure on the reuse path is handled the same way, whatever
    ''' the exception type: the DialogForm4230 is dropped and a new one is built.
    ''' </summary>
    Public Function EnsureDialog4230() As Boolean
        Try
            If Dialog4230 IsNot Nothing Then
                If Dialog4230.m_b오류발생 Then
                    Dialog4230.Dispose()
                    Dialog4230 = Nothing
                Else
                    Dialog4230.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog4230.Dispose()
            Catch _RE As Exception
            End Try
            Dialog4230 = Nothing
        End Try
        If Dialog4230 Is Nothing Then
            Dialog4230 = New DialogForm4230
        End If
        Return True
    End Function

    ''' <summary>
    ''' Dialog4300 holds a ProductAsSummaryForm and is kept apart from Dialog5800's
    ''' ProductAsSummaryForm2, so rebuilding one leaves the other as it is.
    ''' </summary>
    Public Function EnsureDialog4300() As Boolean
        Try
            If Dialog4300 IsNot Nothing Then
                If Dialog4300.m_b오류발생 Then
                    Dialog4300.Dispose()
                    Dialog4300 = Nothing
                Else
                    Dialog4300.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog4300.Dispose()
            Catch _RE As Exception
            End Try
            Dialog4300 = Nothing
        End Try
        If Dialog4300 Is Nothing Then
            Dialog4300 = New ProductAsSummaryForm
        End If
        Return True
    End Function

    ''' <summary>
    ''' For Dialog4330, construction comes after End Try, so the DialogForm4330 constructor runs
    ''' unguarded and its failures are not turned into a quiet reset.
    ''' </summary>
    Public Function EnsureDialog4330() As Boolean
        Try
            If Dialog4330 IsNot Nothing Then
                If Dialog4330.m_b오류발생 Then
                    Dialog4330.Dispose()
                    Dialog4330 = Nothing
                Else
                    Dialog4330.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog4330.Dispose()
            Catch _RE As Exception
            End Try
            Dialog4330 = Nothing
        End Try
        If Dialog4330 Is Nothing Then
            Dialog4330 = New DialogForm4330
        End If
        Return True
    End Function

    ''' <summary>
    ''' For Dialog5100, repeated calls while the ClientMasterForm is unflagged cost only a Show, so
    ''' this function can be called each time the form is wanted.
    ''' </summary>
    Public Function EnsureDialog5100() As Boolean
        Try
            If Dialog5100 IsNot Nothing Then
                If Dialog5100.m_b오류발생 Then
                    Dialog5100.Dispose()
                    Dialog5100 = Nothing
                Else
                    Dialog5100.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog5100.Dispose()
            Catch _RE As Exception
            End Try
            Dialog5100 = Nothing
        End Try
        If Dialog5100 Is Nothing Then
            Dialog5100 = New ClientMasterForm
        End If
        Return True
    End Function

    ''' <summary>
    ''' For Dialog5210, an ElectronicDocumentForm that was flagged before it was ever shown is still
    ''' disposed and replaced, because the check does not depend on visibility.
    ''' </summary>
    Public Function EnsureDialog5210() As Boolean
        Try
            If Dialog5210 IsNot Nothing Then
                If Dialog5210.m_b오류발생 Then
                    Dialog5210.Dispose()
                    Dialog5210 = Nothing
                Else
                    Dialog5210.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog5210.Dispose()
            Catch _RE As Exception
            End Try
            Dialog5210 = Nothing
        End Try
        If Dialog5210 Is Nothing Then
            Dialog5210 = New ElectronicDocumentForm
        End If
        Return True
    End Function

    ''' <summary>
    ''' For Dialog5300, when the field is already Nothing no Dispose or Show runs, and the only work
    ''' is constructing the BalanceReceivableForm.
    ''' </summary>
    Public Function EnsureDialog5300() As Boolean
        Try
            If Dialog5300 IsNot Nothing Then
                If Dialog5300.m_b오류발생 Then
                    Dialog5300.Dispose()
                    Dialog5300 = Nothing
                Else
                    Dialog5300.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog5300.Dispose()
            Catch _RE As Exception
            End Try
            Dialog5300 = Nothing
        End Try
        If Dialog5300 Is Nothing Then
            Dialog5300 = New BalanceReceivableForm
        End If
        Return True
    End Function

    ''' <summary>
    ''' For Dialog5302, a CustomerBalanceForm that was hidden rather than closed but has its flag
    ''' set is disposed here, even though the user never closed it.
    ''' </summary>
    Public Function EnsureDialog5302() As Boolean
        Try
            If Dialog5302 IsNot Nothing Then
                If Dialog5302.m_b오류발생 Then
                    Dialog5302.Dispose()
                    Dialog5302 = Nothing
                Else
                    Dialog5302.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog5302.Dispose()
            Catch _RE As Exception
            End Try
            Dialog5302 = Nothing
        End Try
        If Dialog5302 Is Nothing Then
            Dialog5302 = New CustomerBalanceForm
        End If
        Return True
    End Function

    ''' <summary>
    ''' Like EnsureDialog3010, builds its form (a ClientLedgerForm for Dialog5310) with False passed
    ''' to the constructor. An instance already in the field is reused with whatever argument it was
    ''' made with.
    ''' </summary>
    Public Function EnsureDialog5310() As Boolean
        Try
            If Dialog5310 IsNot Nothing Then
                If Dialog5310.m_b오류발생 Then
                    Dialog5310.Dispose()
                    Dialog5310 = Nothing
                Else
                    Dialog5310.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog5310.Dispose()
            Catch _RE As Exception
            End Try
            Dialog5310 = Nothing
        End Try
        If Dialog5310 Is Nothing Then
            Dialog5310 = New ClientLedgerForm(False)
        End If
        Return True
    End Function

    ''' <summary>
    ''' For Dialog5330, the DialogForm5330 is shown again only when its flag is clear; here a failed
    ''' Show is handled exactly like any other exception.
    ''' </summary>
    Public Function EnsureDialog5330() As Boolean
        Try
            If Dialog5330 IsNot Nothing Then
                If Dialog5330.m_b오류발생 Then
                    Dialog5330.Dispose()
                    Dialog5330 = Nothing
                Else
                    Dialog5330.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog5330.Dispose()
            Catch _RE As Exception
            End Try
            Dialog5330 = Nothing
        End Try
        If Dialog5330 Is Nothing Then
            Dialog5330 = New DialogForm5330
        End If
        Return True
    End Function

    ''' <summary>
    ''' For Dialog5600, after the Catch the old DialogForm5600 can no longer be reached from this
    ''' module, and a Dispose has at least been attempted on it.
    ''' </summary>
    Public Function EnsureDialog5600() As Boolean
        Try
            If Dialog5600 IsNot Nothing Then
                If Dialog5600.m_b오류발생 Then
                    Dialog5600.Dispose()
                    Dialog5600 = Nothing
                Else
                    Dialog5600.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog5600.Dispose()
            Catch _RE As Exception
            End Try
            Dialog5600 = Nothing
        End Try
        If Dialog5600 Is Nothing Then
            Dialog5600 = New DialogForm5600
        End If
        Return True
    End Function

    ''' <summary>
    ''' For Dialog5602, when two calls run in a row and the first built a DialogForm5602, the second
    ''' finds it with a clear flag and shows it; a new form is not disposed just for being hidden.
    ''' </summary>
    Public Function EnsureDialog5602() As Boolean
        Try
            If Dialog5602 IsNot Nothing Then
                If Dialog5602.m_b오류발생 Then
                    Dialog5602.Dispose()
                    Dialog5602 = Nothing
                Else
                    Dialog5602.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog5602.Dispose()
            Catch _RE As Exception
            End Try
            Dialog5602 = Nothing
        End Try
        If Dialog5602 Is Nothing Then
            Dialog5602 = New DialogForm5602
        End If
        Return True
    End Function

    ''' <summary>
    ''' DialogForm5604 must expose m_b오류발생, because this function reads that flag directly on every
    ''' existing instance in Dialog5604.
    ''' </summary>
    Public Function EnsureDialog5604() As Boolean
        Try
            If Dialog5604 IsNot Nothing Then
                If Dialog5604.m_b오류발생 Then
                    Dialog5604.Dispose()
                    Dialog5604 = Nothing
                Else
                    Dialog5604.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog5604.Dispose()
            Catch _RE As Exception
            End Try
            Dialog5604 = Nothing
        End Try
        If Dialog5604 Is Nothing Then
            Dialog5604 = New DialogForm5604
        End If
        Return True
    End Function

    ''' <summary>
    ''' Dialog5606 holds a SalesProfitByVendorForm. Replacement happens only inside this call, so a
    ''' form that sets its flag stays in the field until this function runs again.
    ''' </summary>
    Public Function EnsureDialog5606() As Boolean
        Try
            If Dialog5606 IsNot Nothing Then
                If Dialog5606.m_b오류발생 Then
                    Dialog5606.Dispose()
                    Dialog5606 = Nothing
                Else
                    Dialog5606.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog5606.Dispose()
            Catch _RE As Exception
            End Try
            Dialog5606 = Nothing
        End Try
        If Dialog5606 Is Nothing Then
            Dialog5606 = New SalesProfitByVendorForm
        End If
        Return True
    End Function

    ''' <summary>
    ''' For Dialog5610, callers that need a CustomerRecentTradesForm in fresh state cannot get it
    ''' from this function alone, since it returns the old object while that object is unflagged and
    ''' not disposed.
    ''' </summary>
    Public Function EnsureDialog5610() As Boolean
        Try
            If Dialog5610 IsNot Nothing Then
                If Dialog5610.m_b오류발생 Then
                    Dialog5610.Dispose()
                    Dialog5610 = Nothing
                Else
                    Dialog5610.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog5610.Dispose()
            Catch _RE As Exception
            End Try
            Dialog5610 = Nothing
        End Try
        If Dialog5610 Is Nothing Then
            Dialog5610 = New CustomerRecentTradesForm
        End If
        Return True
    End Function

    ''' <summary>
    ''' Reads and writes only Dialog5620, so the state of this DialogForm5620 never affects the
    ''' other fields, and theirs never affects it.
    ''' </summary>
    Public Function EnsureDialog5620() As Boolean
        Try
            If Dialog5620 IsNot Nothing Then
                If Dialog5620.m_b오류발생 Then
                    Dialog5620.Dispose()
                    Dialog5620 = Nothing
                Else
                    Dialog5620.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog5620.Dispose()
            Catch _RE As Exception
            End Try
            Dialog5620 = Nothing
        End Try
        If Dialog5620 Is Nothing Then
            Dialog5620 = New DialogForm5620
        End If
        Return True
    End Function

    ''' <summary>
    ''' For Dialog5621, the DialogForm5621 left in the field may already be visible, so any further
    ''' setup done on it changes a window the user can see.
    ''' </summary>
    Public Function EnsureDialog5621() As Boolean
        Try
            If Dialog5621 IsNot Nothing Then
                If Dialog5621.m_b오류발생 Then
                    Dialog5621.Dispose()
                    Dialog5621 = Nothing
                Else
                    Dialog5621.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog5621.Dispose()
            Catch _RE As Exception
            End Try
            Dialog5621 = Nothing
        End Try
        If Dialog5621 Is Nothing Then
            Dialog5621 = New DialogForm5621
        End If
        Return True
    End Function

    ''' <summary>
    ''' For Dialog5622, if the field points at a DialogForm5622 that is both disposed and flagged,
    ''' Dispose is called again on that dead object; if that throws, the Catch clears the field
    ''' anyway.
    ''' </summary>
    Public Function EnsureDialog5622() As Boolean
        Try
            If Dialog5622 IsNot Nothing Then
                If Dialog5622.m_b오류발생 Then
                    Dialog5622.Dispose()
                    Dialog5622 = Nothing
                Else
                    Dialog5622.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog5622.Dispose()
            Catch _RE As Exception
            End Try
            Dialog5622 = Nothing
        End Try
        If Dialog5622 Is Nothing Then
            Dialog5622 = New DialogForm5622
        End If
        Return True
    End Function

    ''' <summary>
    ''' Nothing here waits on the DialogForm5630 in Dialog5630; Show returns immediately, and so
    ''' does the function.
    ''' </summary>
    Public Function EnsureDialog5630() As Boolean
        Try
            If Dialog5630 IsNot Nothing Then
                If Dialog5630.m_b오류발생 Then
                    Dialog5630.Dispose()
                    Dialog5630 = Nothing
                Else
                    Dialog5630.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog5630.Dispose()
            Catch _RE As Exception
            End Try
            Dialog5630 = Nothing
        End Try
        If Dialog5630 Is Nothing Then
            Dialog5630 = New DialogForm5630
        End If
        Return True
    End Function

    ''' <summary>
    ''' For Dialog5640, the object left in the field is the one the next call inspects, so a flag
    ''' set in between takes effect on that next call.
    ''' </summary>
    Public Function EnsureDialog5640() As Boolean
        Try
            If Dialog5640 IsNot Nothing Then
                If Dialog5640.m_b오류발생 Then
                    Dialog5640.Dispose()
                    Dialog5640 = Nothing
                Else
                    Dialog5640.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog5640.Dispose()
            Catch _RE As Exception
            End Try
            Dialog5640 = Nothing
        End Try
        If Dialog5640 Is Nothing Then
            Dialog5640 = New DialogForm5640
        End If
        Return True
    End Function

    ''' <summary>
    ''' Dialog5700 keeps a DialogForm5700 alive between uses. Its window resources are released only
    ''' when it is disposed here or closed by the user.
    ''' </summary>
    Public Function EnsureDialog5700() As Boolean
        Try
            If Dialog5700 IsNot Nothing Then
                If Dialog5700.m_b오류발생 Then
                    Dialog5700.Dispose()
                    Dialog5700 = Nothing
                Else
                    Dialog5700.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog5700.Dispose()
            Catch _RE As Exception
            End Try
            Dialog5700 = Nothing
        End Try
        If Dialog5700 Is Nothing Then
            Dialog5700 = New DialogForm5700
        End If
        Return True
    End Function

    ''' <summary>
    ''' For Dialog5710, the outer Catch also covers the Dispose call in the flagged branch, so a
    ''' throw there still ends with a new DialogForm5710 being constructed.
    ''' </summary>
    Public Function EnsureDialog5710() As Boolean
        Try
            If Dialog5710 IsNot Nothing Then
                If Dialog5710.m_b오류발생 Then
                    Dialog5710.Dispose()
                    Dialog5710 = Nothing
                Else
                    Dialog5710.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog5710.Dispose()
            Catch _RE As Exception
            End Try
            Dialog5710 = Nothing
        End Try
        If Dialog5710 Is Nothing Then
            Dialog5710 = New DialogForm5710
        End If
        Return True
    End Function

    ''' <summary>
    ''' For Dialog5720, an unflagged, undisposed instance costs one flag read and one Show; a broken
    ''' one is disposed, cleared and reconstructed, all within this call.
    ''' </summary>
    Public Function EnsureDialog5720() As Boolean
        Try
            If Dialog5720 IsNot Nothing Then
                If Dialog5720.m_b오류발생 Then
                    Dialog5720.Dispose()
                    Dialog5720 = Nothing
                Else
                    Dialog5720.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog5720.Dispose()
            Catch _RE As Exception
            End Try
            Dialog5720 = Nothing
        End Try
        If Dialog5720 Is Nothing Then
            Dialog5720 = New DialogForm5720
        End If
        Return True
    End Function

    ''' <summary>
    ''' Dialog5800 holds a ProductAsSummaryForm2. This function never hides or closes an unflagged
    ''' instance; it only shows it.
    ''' </summary>
    Public Function EnsureDialog5800() As Boolean
        Try
            If Dialog5800 IsNot Nothing Then
                If Dialog5800.m_b오류발생 Then
                    Dialog5800.Dispose()
                    Dialog5800 = Nothing
                Else
                    Dialog5800.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog5800.Dispose()
            Catch _RE As Exception
            End Try
            Dialog5800 = Nothing
        End Try
        If Dialog5800 Is Nothing Then
            Dialog5800 = New ProductAsSummaryForm2
        End If
        Return True
    End Function

    ''' <summary>
    ''' The BusinessPlaceInfoForm for Dialog6010 is constructed lazily, on the first call that finds
    ''' the field empty, not when the module is first used.
    ''' </summary>
    Public Function EnsureDialog6010() As Boolean
        Try
            If Dialog6010 IsNot Nothing Then
                If Dialog6010.m_b오류발생 Then
                    Dialog6010.Dispose()
                    Dialog6010 = Nothing
                Else
                    Dialog6010.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog6010.Dispose()
            Catch _RE As Exception
            End Try
            Dialog6010 = Nothing
        End Try
        If Dialog6010 Is Nothing Then
            Dialog6010 = New BusinessPlaceInfoForm
        End If
        Return True
    End Function

    ''' <summary>
    ''' For Dialog6012, a caller that disposes the WarehouseForm directly may also set the field to
    ''' Nothing; if it does not, this function's Catch clears the field on the next call once Show
    ''' fails.
    ''' </summary>
    Public Function EnsureDialog6012() As Boolean
        Try
            If Dialog6012 IsNot Nothing Then
                If Dialog6012.m_b오류발생 Then
                    Dialog6012.Dispose()
                    Dialog6012 = Nothing
                Else
                    Dialog6012.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog6012.Dispose()
            Catch _RE As Exception
            End Try
            Dialog6012 = Nothing
        End Try
        If Dialog6012 Is Nothing Then
            Dialog6012 = New WarehouseForm
        End If
        Return True
    End Function

    ''' <summary>
    ''' For Dialog6100, whether the ProductMasterForm was flagged, disposed or never created, the
    ''' caller finds a non-Nothing field after a normal return.
    ''' </summary>
    Public Function EnsureDialog6100() As Boolean
        Try
            If Dialog6100 IsNot Nothing Then
                If Dialog6100.m_b오류발생 Then
                    Dialog6100.Dispose()
                    Dialog6100 = Nothing
                Else
                    Dialog6100.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog6100.Dispose()
            Catch _RE As Exception
            End Try
            Dialog6100 = Nothing
        End Try
        If Dialog6100 Is Nothing Then
            Dialog6100 = New ProductMasterForm
        End If
        Return True
    End Function

    ''' <summary>
    ''' For Dialog6160, whatever the AssemblyInfoForm constructor does happens once per instance,
    ''' not once per call, because later calls reuse the object.
    ''' </summary>
    Public Function EnsureDialog6160() As Boolean
        Try
            If Dialog6160 IsNot Nothing Then
                If Dialog6160.m_b오류발생 Then
                    Dialog6160.Dispose()
                    Dialog6160 = Nothing
                Else
                    Dialog6160.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog6160.Dispose()
            Catch _RE As Exception
            End Try
            Dialog6160 = Nothing
        End Try
        If Dialog6160 Is Nothing Then
            Dialog6160 = New AssemblyInfoForm
        End If
        Return True
    End Function

    ''' <summary>
    ''' For Dialog6170, a DialogForm6170 discarded for its flag is disposed before its replacement
    ''' exists, so the two never coexist through this field.
    ''' </summary>
    Public Function EnsureDialog6170() As Boolean
        Try
            If Dialog6170 IsNot Nothing Then
                If Dialog6170.m_b오류발생 Then
                    Dialog6170.Dispose()
                    Dialog6170 = Nothing
                Else
                    Dialog6170.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog6170.Dispose()
            Catch _RE As Exception
            End Try
            Dialog6170 = Nothing
        End Try
        If Dialog6170 Is Nothing Then
            Dialog6170 = New DialogForm6170
        End If
        Return True
    End Function

    ''' <summary>
    ''' Dialog6171 holds a PriceGradeForm. An exception during the second Dispose attempt in the
    ''' Catch is swallowed so that the reset of the field is never skipped.
    ''' </summary>
    Public Function EnsureDialog6171() As Boolean
        Try
            If Dialog6171 IsNot Nothing Then
                If Dialog6171.m_b오류발생 Then
                    Dialog6171.Dispose()
                    Dialog6171 = Nothing
                Else
                    Dialog6171.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog6171.Dispose()
            Catch _RE As Exception
            End Try
            Dialog6171 = Nothing
        End Try
        If Dialog6171 Is Nothing Then
            Dialog6171 = New PriceGradeForm
        End If
        Return True
    End Function

    ''' <summary>
    ''' Dialog6172, a ProductPriceGradeForm, is kept apart from Dialog6171's PriceGradeForm; each
    ''' has its own field and its own rebuild path.
    ''' </summary>
    Public Function EnsureDialog6172() As Boolean
        Try
            If Dialog6172 IsNot Nothing Then
                If Dialog6172.m_b오류발생 Then
                    Dialog6172.Dispose()
                    Dialog6172 = Nothing
                Else
                    Dialog6172.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog6172.Dispose()
            Catch _RE As Exception
            End Try
            Dialog6172 = Nothing
        End Try
        If Dialog6172 Is Nothing Then
            Dialog6172 = New ProductPriceGradeForm
        End If
        Return True
    End Function

    ''' <summary>
    ''' For Dialog6200, the BankAccountForm is judged only by its flag and by whether Show succeeds;
    ''' no other property of the instance is checked.
    ''' </summary>
    Public Function EnsureDialog6200() As Boolean
        Try
            If Dialog6200 IsNot Nothing Then
                If Dialog6200.m_b오류발생 Then
                    Dialog6200.Dispose()
                    Dialog6200 = Nothing
                Else
                    Dialog6200.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog6200.Dispose()
            Catch _RE As Exception
            End Try
            Dialog6200 = Nothing
        End Try
        If Dialog6200 Is Nothing Then
            Dialog6200 = New BankAccountForm
        End If
        Return True
    End Function

    ''' <summary>
    ''' For Dialog6300, Show runs on an existing CardListForm before control returns, so a caller
    ''' that sets the form up afterwards finds it already displayed.
    ''' </summary>
    Public Function EnsureDialog6300() As Boolean
        Try
            If Dialog6300 IsNot Nothing Then
                If Dialog6300.m_b오류발생 Then
                    Dialog6300.Dispose()
                    Dialog6300 = Nothing
                Else
                    Dialog6300.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog6300.Dispose()
            Catch _RE As Exception
            End Try
            Dialog6300 = Nothing
        End Try
        If Dialog6300 Is Nothing Then
            Dialog6300 = New CardListForm
        End If
        Return True
    End Function

    ''' <summary>
    ''' For Dialog6400, the result is True even when the old AccountSubjectForm had to be thrown
    ''' away, so a caller can detect a replacement only by comparing references.
    ''' </summary>
    Public Function EnsureDialog6400() As Boolean
        Try
            If Dialog6400 IsNot Nothing Then
                If Dialog6400.m_b오류발생 Then
                    Dialog6400.Dispose()
                    Dialog6400 = Nothing
                Else
                    Dialog6400.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog6400.Dispose()
            Catch _RE As Exception
            End Try
            Dialog6400 = Nothing
        End Try
        If Dialog6400 Is Nothing Then
            Dialog6400 = New AccountSubjectForm
        End If
        Return True
    End Function

    ''' <summary>
    ''' For Dialog6500, if the user closed the EmployeeMasterForm, the next call builds a new one
    ''' instead of reporting an error, because the failure of Show is handled inside.
    ''' </summary>
    Public Function EnsureDialog6500() As Boolean
        Try
            If Dialog6500 IsNot Nothing Then
                If Dialog6500.m_b오류발생 Then
                    Dialog6500.Dispose()
                    Dialog6500 = Nothing
                Else
                    Dialog6500.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog6500.Dispose()
            Catch _RE As Exception
            End Try
            Dialog6500 = Nothing
        End Try
        If Dialog6500 Is Nothing Then
            Dialog6500 = New EmployeeMasterForm
        End If
        Return True
    End Function

    ''' <summary>
    ''' For Dialog7010, there is one EnvironmentSettingsForm until it is flagged, closed or cleared,
    ''' so repeated openings share whatever that form currently holds.
    ''' </summary>
    Public Function EnsureDialog7010() As Boolean
        Try
            If Dialog7010 IsNot Nothing Then
                If Dialog7010.m_b오류발생 Then
                    Dialog7010.Dispose()
                    Dialog7010 = Nothing
                Else
                    Dialog7010.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog7010.Dispose()
            Catch _RE As Exception
            End Try
            Dialog7010 = Nothing
        End Try
        If Dialog7010 Is Nothing Then
            Dialog7010 = New EnvironmentSettingsForm
        End If
        Return True
    End Function

    ''' <summary>
    ''' For Dialog7011, both ways of discarding the DialogForm7011, the flag and a caught exception,
    ''' try to dispose it before clearing the field.
    ''' </summary>
    Public Function EnsureDialog7011() As Boolean
        Try
            If Dialog7011 IsNot Nothing Then
                If Dialog7011.m_b오류발생 Then
                    Dialog7011.Dispose()
                    Dialog7011 = Nothing
                Else
                    Dialog7011.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog7011.Dispose()
            Catch _RE As Exception
            End Try
            Dialog7011 = Nothing
        End Try
        If Dialog7011 Is Nothing Then
            Dialog7011 = New DialogForm7011
        End If
        Return True
    End Function

    ''' <summary>
    ''' Dialog8001 holds a FullDataResetForm. A new instance is never shown here, so the caller
    ''' decides when and how it first appears, for example modally.
    ''' </summary>
    Public Function EnsureDialog8001() As Boolean
        Try
            If Dialog8001 IsNot Nothing Then
                If Dialog8001.m_b오류발생 Then
                    Dialog8001.Dispose()
                    Dialog8001 = Nothing
                Else
                    Dialog8001.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog8001.Dispose()
            Catch _RE As Exception
            End Try
            Dialog8001 = Nothing
        End Try
        If Dialog8001 Is Nothing Then
            Dialog8001 = New FullDataResetForm
        End If
        Return True
    End Function

    ''' <summary>
    ''' For Dialog8002, an existing TransactionResetForm is shown modeless here. A caller that then
    ''' wants ShowDialog cannot use it on that instance, because ShowDialog fails on a form that is
    ''' already visible.
    ''' </summary>
    Public Function EnsureDialog8002() As Boolean
        Try
            If Dialog8002 IsNot Nothing Then
                If Dialog8002.m_b오류발생 Then
                    Dialog8002.Dispose()
                    Dialog8002 = Nothing
                Else
                    Dialog8002.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog8002.Dispose()
            Catch _RE As Exception
            End Try
            Dialog8002 = Nothing
        End Try
        If Dialog8002 Is Nothing Then
            Dialog8002 = New TransactionResetForm
        End If
        Return True
    End Function

    ''' <summary>
    ''' For Dialog8003, if the ImportMasterForm constructor throws, the exception escapes before
    ''' True is returned, so the caller's test of the result is never reached.
    ''' </summary>
    Public Function EnsureDialog8003() As Boolean
        Try
            If Dialog8003 IsNot Nothing Then
                If Dialog8003.m_b오류발생 Then
                    Dialog8003.Dispose()
                    Dialog8003 = Nothing
                Else
                    Dialog8003.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog8003.Dispose()
            Catch _RE As Exception
            End Try
            Dialog8003 = Nothing
        End Try
        If Dialog8003 Is Nothing Then
            Dialog8003 = New ImportMasterForm
        End If
        Return True
    End Function

    ''' <summary>
    ''' For Dialog8004, a flagged CarryForwardForm is replaced in this call, so the caller never
    ''' receives an object the form has marked with its own flag.
    ''' </summary>
    Public Function EnsureDialog8004() As Boolean
        Try
            If Dialog8004 IsNot Nothing Then
                If Dialog8004.m_b오류발생 Then
                    Dialog8004.Dispose()
                    Dialog8004 = Nothing
                Else
                    Dialog8004.Show()
                End If
            End If
        Catch _E As Exception
            Try
                Dialog8004.Dispose()
            Catch _RE As Exception
            End Try
            Dialog8004 = Nothing
        End Try
        If Dialog8004 Is Nothing Then
            Dialog8004 = New CarryForwardForm
        End If
        Return True
    End Function

    ''' <summary>
    ''' Checks and rebuilds Dialog0093 like the other functions but never calls Show. An existing
    ''' unflagged instance is left hidden or visible exactly as it was, and the caller chooses how
    ''' to display it.
    ''' </summary>
    Public Function EnsureDialog0093() As Boolean
        Try
            If Dialog0093 IsNot Nothing Then
                ' Only a flagged instance is replaced here; an unflagged one stays as dispose0093
                ' or the caller last left it.
                If Dialog0093.m_b오류발생 Then
                    Dialog0093.Dispose()
                    Dialog0093 = Nothing
                End If
            End If
        Catch _E As Exception
            Try
                Dialog0093.Dispose()
            Catch _RE As Exception
            End Try
            ' Any exception while reading the flag or disposing drops the instance, the same
            ' recovery the Show-based functions use.
            Dialog0093 = Nothing
        End Try
        If Dialog0093 Is Nothing Then
            ' The new DialogForm0093 has no owner and is not shown until the caller sets both.
            Dialog0093 = New DialogForm0093
        End If
        Return True
    End Function

    ''' <summary>
    ''' Hides Dialog0093 instead of disposing it. EnsureDialog0093 later finds the same object and,
    ''' while its flag is clear, leaves it in place for reuse.
    ''' </summary>
    Public Sub dispose0093()
        Try
            If Dialog0093 IsNot Nothing Then
                ' Clearing Owner detaches the form from its owner, so while it sits hidden it is
                ' no longer minimized, restored or closed together with that owner.
                Dialog0093.Owner = Nothing
                ' Hiding keeps the object and its state alive. Any exception here is swallowed and
                ' the field is left untouched, for EnsureDialog0093 to judge on its next call.
                Dialog0093.Visible = False
            End If
        Catch _E As Exception
        End Try
    End Sub

End Module
