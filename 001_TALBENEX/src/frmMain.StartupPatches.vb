Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.Misc
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinChart
Imports Infragistics
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole startup of the main form: UI setup, the environment and screen checks, a long
    ''' run of one-time database patches, then tab selection and data loads. A failed check returns
    ''' False, reaching the end returns True, and any exception that escapes the inner handlers is
    ''' rethrown. The two login links in this form call it only after processLogin returns True,
    ''' discard its Boolean result, and report only a thrown exception through disErrMsg.
    ''' </summary>
    Private Function initForms() As Boolean

        ' The result stays False when an environment or screen check fails and the function leaves
        ' through Exit Function. It becomes True only after every step below has run.
        initForms = False

        ' Every stage from the first UI call to the final loads lies inside this one Try. A step
        ' with no handler of its own therefore stops the rest of startup at its first exception,
        ' and the next step does not run.
        Try
            ' These UI steps have no Try of their own. An exception from any of them goes to the
            ' outer Catch and is rethrown.
            setProcessMsg("메인화면 요소 초기화 중...", False)
            ' These six calls run before any check below, so they take effect even on a run that
            ' later stops at a failed environment or screen check.
            setTitle()
            setDB서버정보()
            set배경색상()
            save상호()
            setTooltips()
            initDialogItems()

            ' From here, a failed check leaves through Exit Function with the result still False.
            ' The progress text left on screen is the one set for the stage that failed.
            setProcessMsg("환경변수 검사 중...", False)
            ' Both checks run before any database patch. A False result therefore ends startup
            ' with no schema change and without any message from this method.
            If verify환경변수() = False Then Exit Function
            ' get공용환경값 is handed g_작업환경 itself. That is the same object whose 패치_ flags every
            ' patch block below tests, so this call runs before the first of those tests.
            If g_작업환경.환경설정.get공용환경값(g_작업환경) = False Then Exit Function

            setProcessMsg("화면정보 검사 중...", False)
            ' The screen check comes before cDB is created, so a failure here returns with no
            ' connection opened and nothing to close.
            If verify화면정보() = False Then Exit Function

            setProcessMsg("기능 검사 및 업데이트 중...", False)

            ' It is declared without an initializer, so it starts False. Many steps below
            ' overwrite it with their own result. Outside the steps' own Exit Try tests, it is
            ' read once, at the 조립품 message check.
            Dim b변환매입매출데이터추가 As Boolean

            ' One cls데이터테이블 instance serves all the patches below. It is closed once, near the
            ' end.
            Dim cDB As New cls데이터테이블(ScreenId)
            ' A failed open is swallowed and startup continues. Each patch below then fails on its
            ' own and is caught by its own Try. For any DB type other than "MYSQL" nothing is
            ' opened here.
            Try
                If g_작업환경.DB종류 = "MYSQL" Then
                    setProcessMsg("기능 검사 및 업데이트 중..." & vbNewLine & "open MySql...", False)
                    ' If openMySQL throws, nothing records it. cDB is still handed to every cDB
                    ' patch below, and each resulting failure is handled only by that patch's own
                    ' Try.
                    cDB.openMySQL(ScreenId)
                End If
            Catch ex As Exception

            End Try

            ' A progress line set before a step stays on screen through that step and through any
            ' following steps that set none of their own.
            setProcessMsg("기능 검사 및 업데이트 중..." & vbNewLine & _
                          "패치 중 - 상품일자별매입가격...", False)
            Try

                ' Every patch below follows one rule. It runs only while its flag is False. On
                ' success the in-memory flag is set and "1" is written to shared settings, so
                ' later startups skip it. A False result or a swallowed exception leaves the flag
                ' False, and the patch is tried again at the next startup.
                If g_작업환경.패치_상품일자별매입가격 = False Then

                    If cDB.alterTable상품일자별매입가격(ScreenId) Then
                        ' The in-memory flag is set before the shared value is written. If the
                        ' write throws, the Catch swallows it: this run treats the patch as done,
                        ' but the next startup runs it again.
                        g_작업환경.패치_상품일자별매입가격 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_상품일자별매입가격", "1")
                    End If
                End If

            Catch ex As Exception : End Try

            setProcessMsg("기능 검사 및 업데이트 중..." & vbNewLine & _
                  "패치 중 - 거래처여신한도 테이블생성...", False)
            Try

                If g_작업환경.패치_거래처여신한도 = False Then

                    ' This is called on cls거래처여신한도 rather than on cDB and is passed only ScreenId,
                    ' so this patch is not handed the cDB instance opened above.
                    If cls거래처여신한도.create거래처여신한도(ScreenId) Then
                        g_작업환경.패치_거래처여신한도 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_거래처여신한도", "1")
                    End If
                End If

            Catch ex As Exception : End Try

            setProcessMsg("기능 검사 및 업데이트 중..." & vbNewLine & _
                          "패치 중 - 사내게시판...", False)
            Try

                If g_작업환경.패치_사내게시판 = False Then

                    If cls사내게시판.create사내게시판(ScreenId) Then
                        g_작업환경.패치_사내게시판 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_사내게시판", "1")
                    End If
                End If

            Catch ex As Exception : End Try

            ' No new progress text is set here, so the dialog keeps showing the 사내게시판 line while
            ' the following patches run, until a later step sets one.
            Try

                ' When 패치_전표 is already True, alterTable전표 is not called at all. In this method
                ' the flag test is what keeps a recorded schema change from being sent again.
                If g_작업환경.패치_전표 = False Then

                    If cDB.alterTable전표(ScreenId) Then
                        g_작업환경.패치_전표 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_전표", "1")
                    End If
                End If

            Catch ex As Exception : End Try

            Try
                ' SALEBUY and SALEBUY2 have separate Try blocks. SALEBUY2 is therefore still
                ' attempted in a run where SALEBUY returned False or threw, and each is retried on
                ' its own at the next startup.
                If g_작업환경.패치_SALEBUY = False Then

                    If cDB.alterTableSaleBuy(ScreenId) Then
                        g_작업환경.패치_SALEBUY = True
                        cls환경설정.write공용변수값(ScreenId, "패치_SALEBUY", "1")
                    End If
                End If
            Catch ex As Exception
            End Try


            Try
                If g_작업환경.패치_SALEBUY2 = False Then

                    If cDB.alterTableSaleBuy2(ScreenId) Then
                        g_작업환경.패치_SALEBUY2 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_SALEBUY2", "1")
                    End If
                End If
            Catch ex As Exception
            End Try

            Try

                If g_작업환경.패치_품목매출가격 = False Then

                    If cls상품매출가격.create상품매출가격(ScreenId) Then
                        g_작업환경.패치_품목매출가격 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_품목매출가격", "1")
                    End If
                End If
            Catch ex As Exception : End Try

            Try

                If g_작업환경.패치_조립품정보 = False Then

                    If cls조립품정보.createTable(ScreenId) Then
                        g_작업환경.패치_조립품정보 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_조립품정보", "1")
                    End If
                End If

            Catch ex As Exception
                b변환매입매출데이터추가 = False
            End Try


            Try

                ' 조립품구성 is attempted even when the 조립품정보 creation above failed in this run. The
                ' two keep separate flags, so either can be recorded without the other.
                If g_작업환경.패치_조립품구성 = False Then

                    If cls조립품구성.createTable(ScreenId) Then
                        g_작업환경.패치_조립품구성 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_조립품구성", "1")
                    End If
                End If

            Catch ex As Exception
                b변환매입매출데이터추가 = False
            End Try

            Try
                ' The flag is reset to True here, so the message below depends only on this step.
                ' Any failure or exception in the 조립품정보 or 조립품구성 blocks above has already been
                ' overwritten by this point and does not raise the message.
                b변환매입매출데이터추가 = True
                ' Example: when 패치_조립품정보_부품수량 is already True, the flag keeps the True set just
                ' above and no message appears. When it is False and alterTable조립품정보_부품수량 returns
                ' False, the flag becomes False and the message below is shown on each startup
                ' where the change fails again.
                If g_작업환경.패치_조립품정보_부품수량 = False Then
                    b변환매입매출데이터추가 = cDB.alterTable조립품정보_부품수량(ScreenId)
                    If b변환매입매출데이터추가 Then
                        g_작업환경.패치_조립품정보_부품수량 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_조립품정보_부품수량", "1")
                    End If
                End If

            Catch ex As Exception
                b변환매입매출데이터추가 = False
            End Try


            ' After this check, later steps keep overwriting the flag, but a failure in any of
            ' them does not bring up this message.
            If b변환매입매출데이터추가 = False Then
                ' The dialog is hidden while the message box is open so it does not cover it. The
                ' message is only informational and does not stop startup.
                _dialog.Visible = False
                ' MsgBox blocks the UI thread until it is dismissed, so the remaining patches wait
                ' on the user here.
                MsgBox("조립품관련 기능 업데이트에 실패하여 조립품관련 기능을" & vbNewLine & _
                       "사용할 수 없습니다." & vbNewLine & vbNewLine & _
                       "만상을 다시 실행 한 후 같은 문제가 발생되면 만상 고객지원센터로" & vbNewLine & _
                       "연락 주시기 바랍니다.", MsgBoxStyle.Information)
                _dialog.Visible = True
            End If

            Try

                If g_작업환경.패치_계정과목_잡손실 = False Then

                    ' Unlike the other cDB calls here, add계정과목 receives only the account name text
                    ' and no ScreenId.
                    If cDB.add계정과목("잡실") Then
                        g_작업환경.패치_계정과목_잡손실 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_계정과목_잡손실", "1")
                    End If
                End If
            Catch ex As Exception
            End Try

            Try

                If g_작업환경.패치_은행추가 = False Then

                    ' 기본은행정보복사 is called with False as its second argument. Once it succeeds, the
                    ' written flag keeps it from running on later startups.
                    If cDB.기본은행정보복사(ScreenId, False) Then
                        g_작업환경.패치_은행추가 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_은행추가", "1")
                    End If
                End If
            Catch ex As Exception
            End Try

            ' The two field-type patches share one prompt, shown while either of them is still
            ' missing. Answering No skips both for this run only, so the question comes back on
            ' every startup until both flags are written.
            If g_작업환경.패치_필드타입변경_단가금액 = False Or _
               g_작업환경.패치_필드타입변경_수량 = False Then
                ' The progress dialog is hidden so it does not sit over the message box. It is
                ' shown again after the prompt whatever the answer.
                _dialog.Visible = False
                If MsgBox("% 업데이트 작업 알림 %" & vbNewLine & vbNewLine & _
                          "지금 수행할 작업은 소수점 관련기능 업데이트 작업니다." & vbNewLine & vbNewLine & _
                          "이 작업은 자료의 양에 따라 시간이 많이 소요될 수 있으므로" & vbNewLine & _
                          "다른 사람이 만상을 사용하기 전에 수행하는 것이 좋습니다." & vbNewLine & vbNewLine & _
                          "지금 이 작업을 수행하지 않더라도 추 후에 반드시 수행해야만" & vbNewLine & _
                          "수량, 단가 및 금액 항목에서 소수점 표기가 가능합니다." & vbNewLine & vbNewLine & _
                          "지금 이 작업을 수행하시겠습니까?", MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation) = MsgBoxResult.Yes Then


                    ' The text is set with _dialog.setMsg rather than setProcessMsg, and it is set
                    ' before the dialog is made visible again, so the label is already in place
                    ' when the dialog reappears.
                    _dialog.setMsg("소수점 관련기능 업데이트 중...", False, False)
                    _dialog.Visible = True
                    ' This lets the dialog repaint before the table changes block the UI thread.
                    Application.DoEvents()

                    Try

                        ' Each inner step re-tests its own flag, so after Yes only the missing
                        ' change runs. Example: with 단가금액 recorded and 수량 not, this block is
                        ' skipped and only alterTable수량 is called.
                        If g_작업환경.패치_필드타입변경_단가금액 = False Then

                            If cDB.alterTable단가금액(ScreenId) Then
                                g_작업환경.패치_필드타입변경_단가금액 = True
                                cls환경설정.write공용변수값(ScreenId, "패치_필드타입변경_단가금액", "1")
                            End If
                        End If

                    Catch ex As Exception : End Try

                    ' The 수량 change is attempted even when the 단가금액 change failed or threw in this
                    ' run, because it has its own Try.
                    Try

                        If g_작업환경.패치_필드타입변경_수량 = False Then

                            If cDB.alterTable수량(ScreenId) Then
                                g_작업환경.패치_필드타입변경_수량 = True
                                cls환경설정.write공용변수값(ScreenId, "패치_필드타입변경_수량", "1")
                            End If
                        End If

                    Catch ex As Exception : End Try
                End If
                ' The dialog is shown again on both answers, including when the user declined and
                ' nothing was changed.
                _dialog.Visible = True
            End If

            Try
                '2015.06.18 추가 - 시작
                If g_작업환경.패치_고객담당자 = False Then

                    If cDB.alterTable고객담당자(ScreenId) Then
                        g_작업환경.패치_고객담당자 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_고객담당자", "1")
                    End If
                End If
                '2015.06.18 추가 - 끝
            Catch ex As Exception
                b변환매입매출데이터추가 = False
            End Try

            Try

                ' The eight shop tables count as one patch. The first False leaves through Exit
                ' Try, and the flag is written only after all eight succeed. On the next startup
                ' every create call runs again, including the ones that had already succeeded.
                If g_작업환경.패치_디어몰테이블2 = False Then

                    b변환매입매출데이터추가 = cls디어몰상점.createDB테이블(ScreenId)
                    If b변환매입매출데이터추가 = False Then Exit Try
                    b변환매입매출데이터추가 = cls디어몰매출주문서.createDB테이블(ScreenId)
                    If b변환매입매출데이터추가 = False Then Exit Try
                    b변환매입매출데이터추가 = cls디어몰매출주문상품.createDB테이블(ScreenId)
                    If b변환매입매출데이터추가 = False Then Exit Try
                    b변환매입매출데이터추가 = cls디어몰상품정보.createDB테이블(ScreenId)
                    If b변환매입매출데이터추가 = False Then Exit Try
                    b변환매입매출데이터추가 = cls디어몰상품분류.createDB테이블(ScreenId)
                    If b변환매입매출데이터추가 = False Then Exit Try
                    b변환매입매출데이터추가 = cls디어몰거래처정보.createDB테이블(ScreenId)
                    If b변환매입매출데이터추가 = False Then Exit Try
                    b변환매입매출데이터추가 = cls디어몰은행계좌.createDB테이블(ScreenId)
                    If b변환매입매출데이터추가 = False Then Exit Try
                    b변환매입매출데이터추가 = cls디어몰신용카드.createDB테이블(ScreenId)
                    If b변환매입매출데이터추가 = False Then Exit Try

                    If b변환매입매출데이터추가 Then
                        g_작업환경.패치_디어몰테이블2 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_디어몰테이블2", "1")
                    End If

                End If
            Catch ex As Exception
                b변환매입매출데이터추가 = False
            End Try

            Try
                If g_작업환경.패치_AS관리대장 = False Then
                    b변환매입매출데이터추가 = clsAS관리대장.createAS관리대장(ScreenId)
                    If b변환매입매출데이터추가 = False Then Exit Try
                    If b변환매입매출데이터추가 Then
                        g_작업환경.패치_AS관리대장 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_AS관리대장", "1")
                    End If
                End If
            Catch ex As Exception
                b변환매입매출데이터추가 = False
            End Try

            Try
                ' This step is independent of the earlier 패치_전표 step. Each has its own flag, so
                ' the earlier one being recorded says nothing about this one.
                If g_작업환경.패치_전표_운반비부담 = False Then

                    b변환매입매출데이터추가 = cDB.alterTable전표운반비부담(ScreenId)
                    If b변환매입매출데이터추가 = False Then Exit Try

                    If b변환매입매출데이터추가 Then
                        g_작업환경.패치_전표_운반비부담 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_전표_운반비부담", "1")
                    End If
                End If

            Catch ex As Exception
                b변환매입매출데이터추가 = False
            End Try

            Try
                If g_작업환경.패치_상품마스터_필드정보_가져오기 = False Then
                    ' createTable상품마스터_필드정보_가져오기 takes no arguments, unlike the neighbouring cDB
                    ' patches, which receive ScreenId.
                    b변환매입매출데이터추가 = cDB.createTable상품마스터_필드정보_가져오기()
                    If b변환매입매출데이터추가 = False Then Exit Try
                    If b변환매입매출데이터추가 Then
                        g_작업환경.패치_상품마스터_필드정보_가져오기 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_상품마스터_필드정보_가져오기", "1")
                    End If
                End If

            Catch ex As Exception
                b변환매입매출데이터추가 = False
            End Try

            Try
                If g_작업환경.패치_전표_명세서출력여부 = False Then

                    b변환매입매출데이터추가 = cDB.alterTable전표명세서출력여부(ScreenId)
                    If b변환매입매출데이터추가 = False Then Exit Try

                    If b변환매입매출데이터추가 Then
                        g_작업환경.패치_전표_명세서출력여부 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_전표_명세서출력여부", "1")
                    End If
                End If

            Catch ex As Exception
                b변환매입매출데이터추가 = False
            End Try

            Try
                If g_작업환경.패치_AS관리대장_매출전표번호 = False Then

                    b변환매입매출데이터추가 = cDB.alterTableAS관리대장_매출전표번호(ScreenId)
                    If b변환매입매출데이터추가 = False Then Exit Try

                    If b변환매입매출데이터추가 Then
                        g_작업환경.패치_AS관리대장_매출전표번호 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_AS관리대장_매출전표번호", "1")
                    End If
                End If

            Catch ex As Exception
                b변환매입매출데이터추가 = False
            End Try

            Try
                If g_작업환경.패치_신용카드_정액수수료 = False Then

                    b변환매입매출데이터추가 = cDB.alterTable신용카드_정액수수료(ScreenId)
                    If b변환매입매출데이터추가 = False Then Exit Try

                    If b변환매입매출데이터추가 Then
                        g_작업환경.패치_신용카드_정액수수료 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_신용카드_정액수수료", "1")
                    End If
                End If

            Catch ex As Exception
                b변환매입매출데이터추가 = False
            End Try

            Try
                If g_작업환경.패치_계산서발행대장_메모 = False Then

                    b변환매입매출데이터추가 = cDB.alterTable계산서발행대장_메모(ScreenId)
                    If b변환매입매출데이터추가 = False Then Exit Try

                    If b변환매입매출데이터추가 Then
                        g_작업환경.패치_계산서발행대장_메모 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_계산서발행대장_메모", "1")
                    End If
                End If

            Catch ex As Exception
                b변환매입매출데이터추가 = False
            End Try

            Try
                If g_작업환경.패치_AS관리대장_방문예정일시 = False Then

                    b변환매입매출데이터추가 = cDB.alterTableAS관리대장_방문예정일시(ScreenId)
                    If b변환매입매출데이터추가 = False Then Exit Try

                    If b변환매입매출데이터추가 Then
                        g_작업환경.패치_AS관리대장_방문예정일시 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_AS관리대장_방문예정일시", "1")
                    End If
                End If

            Catch ex As Exception
                b변환매입매출데이터추가 = False
            End Try

            ' Here the flag test sits outside the Try, unlike the earlier blocks. A True flag
            ' skips the Try altogether, and a False one follows the same call, test and record
            ' pattern.
            If g_작업환경.패치_상품현재고_재고구분 = False Then
                Try
                    b변환매입매출데이터추가 = cDB.alterTable상품현재고_재고구분(ScreenId)
                    If b변환매입매출데이터추가 = False Then Exit Try

                    If b변환매입매출데이터추가 Then
                        g_작업환경.패치_상품현재고_재고구분 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_상품현재고_재고구분", "1")
                    End If

                Catch ex As Exception
                    b변환매입매출데이터추가 = False
                End Try
            End If

            ' Like the 상품현재고_재고구분 step, this step and the 거래처원장_NULL검사 step below test their flag
            ' outside the Try. Each sets the long-running message only when it actually runs.
            If g_작업환경.패치_위수탁전표2거래처원장 = False Then
                Try

                    ' The message is set before the call because the patch runs on the UI thread
                    ' and may take minutes. This text is the only feedback while it runs.
                    setProcessMsg("DB업데이트 작업중입니다." & vbNewLine & _
                                  "이 작업은 자료의 양에 따라 몇분에서 몇십분 걸립니다." & vbNewLine & vbNewLine & _
                                  "작업이 완료될 때까지 기다려주십시오... " & vbNewLine, False)

                    b변환매입매출데이터추가 = cDB.패치_위수탁전표2거래처원장(ScreenId)
                    If b변환매입매출데이터추가 = False Then Exit Try

                    If b변환매입매출데이터추가 Then
                        g_작업환경.패치_위수탁전표2거래처원장 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_위수탁전표2거래처원장", "1")
                    End If

                Catch ex As Exception
                    b변환매입매출데이터추가 = False
                End Try
            End If


            If g_작업환경.패치_거래처원장_NULL검사 = False Then
                Dim dtstart As Date = Date.Now
                Try

                    ' The same long message as the previous step is set again here, so it appears
                    ' even when the previous step was skipped because its flag was already True.
                    setProcessMsg("DB업데이트 작업중입니다." & vbNewLine & _
                                   "이 작업은 자료의 양에 따라 몇분에서 몇십분 걸립니다." & vbNewLine & vbNewLine & _
                                   "작업이 완료될 때까지 기다려주십시오... " & vbNewLine, False)

                    b변환매입매출데이터추가 = cDB.패치_거래처원장_NULL검사(ScreenId)
                    If b변환매입매출데이터추가 = False Then Exit Try

                    If b변환매입매출데이터추가 Then
                        g_작업환경.패치_거래처원장_NULL검사 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_거래처원장_NULL검사", "1")
                    End If


                Catch ex As Exception
                    b변환매입매출데이터추가 = False
                End Try
            End If

            ' The three patches share one long-running message. They run in a fixed order: 거래처원장
            ' closing, then 매입매출장 closing, then the index. The first failure skips the rest for
            ' this run, and each one that succeeded keeps its own flag.
            If g_작업환경.패치_상품현재고_인덱스추가 = False Or _
               g_작업환경.패치_거래처원장_월마감 = False Or _
               g_작업환경.패치_매입매출장_월마감 = False Then
                setProcessMsg("DB업데이트 작업중입니다." & vbNewLine & _
                              "이 작업은 자료의 양에 따라 몇분에서 몇십분 걸립니다." & vbNewLine & vbNewLine & _
                              "작업이 완료될 때까지 기다려주십시오... " & vbNewLine, False)
                Try

                    ' Example: 거래처원장_월마감 is already True and 매입매출장_월마감 returns False. The first
                    ' step is skipped, the second leaves through Exit Try, and the index step is
                    ' not attempted in this run even though its flag is False.
                    If g_작업환경.패치_거래처원장_월마감 = False Then
                        b변환매입매출데이터추가 = cDB.패치_거래처원장_월마감(ScreenId)
                        If b변환매입매출데이터추가 = False Then Exit Try
                        If b변환매입매출데이터추가 Then
                            g_작업환경.패치_거래처원장_월마감 = True
                            cls환경설정.write공용변수값(ScreenId, "패치_거래처원장_월마감", "1")
                        End If
                    End If

                    If g_작업환경.패치_매입매출장_월마감 = False Then
                        b변환매입매출데이터추가 = cDB.패치_매입매출장_월마감(ScreenId)
                        If b변환매입매출데이터추가 = False Then Exit Try
                        If b변환매입매출데이터추가 Then
                            g_작업환경.패치_매입매출장_월마감 = True
                            cls환경설정.write공용변수값(ScreenId, "패치_매입매출장_월마감", "1")
                        End If
                    End If

                    If g_작업환경.패치_상품현재고_인덱스추가 = False Then
                        b변환매입매출데이터추가 = cDB.alterTable상품현재고_인덱스추가(ScreenId)
                        If b변환매입매출데이터추가 = False Then Exit Try
                        If b변환매입매출데이터추가 Then
                            g_작업환경.패치_상품현재고_인덱스추가 = True
                            cls환경설정.write공용변수값(ScreenId, "패치_상품현재고_인덱스추가", "1")
                        End If
                    End If

                Catch ex As Exception
                    b변환매입매출데이터추가 = False
                End Try
            End If

            If g_작업환경.패치_SALE_SALESMAN = False Then

                Try
                    If g_작업환경.패치_SALE_SALESMAN = False Then

                        b변환매입매출데이터추가 = cDB.패치_sale_salesman(ScreenId)
                        If b변환매입매출데이터추가 = False Then Exit Try

                        If b변환매입매출데이터추가 Then
                            g_작업환경.패치_SALE_SALESMAN = True
                            cls환경설정.write공용변수값(ScreenId, "패치_SALE_SALESMAN", "1")
                        End If
                    End If
                Catch ex As Exception
                    b변환매입매출데이터추가 = False
                End Try

            End If

            If g_작업환경.패치_거래처여신한도_계산서발행여부 = False Then
                Try
                    If g_작업환경.패치_거래처여신한도_계산서발행여부 = False Then

                        b변환매입매출데이터추가 = cDB.패치_거래처여신한도_계산서발행여부(ScreenId)
                        If b변환매입매출데이터추가 = False Then Exit Try

                        If b변환매입매출데이터추가 Then
                            g_작업환경.패치_거래처여신한도_계산서발행여부 = True
                            cls환경설정.write공용변수값(ScreenId, "패치_거래처여신한도_계산서발행여부", "1")
                        End If
                    End If

                Catch ex As Exception
                    b변환매입매출데이터추가 = False
                End Try
            End If

            Try
                If g_작업환경.패치_계산서발행대장_사업자번호 = False Then

                    b변환매입매출데이터추가 = cDB.alterTable계산서발행대장_사업자번호(ScreenId)
                    If b변환매입매출데이터추가 = False Then Exit Try

                    If b변환매입매출데이터추가 Then
                        g_작업환경.패치_계산서발행대장_사업자번호 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_계산서발행대장_사업자번호", "1")
                    End If
                End If
            Catch ex As Exception
                b변환매입매출데이터추가 = False
            End Try

            Try
                If g_작업환경.패치_주문서_주문서2_주문서번호 = False Then

                    b변환매입매출데이터추가 = cDB.패치_주문서_주문서2_주문서번호(ScreenId)
                    If b변환매입매출데이터추가 = False Then Exit Try

                    If b변환매입매출데이터추가 Then
                        g_작업환경.패치_주문서_주문서2_주문서번호 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_주문서_주문서2_주문서번호", "1")
                    End If
                End If
            Catch ex As Exception
                b변환매입매출데이터추가 = False
            End Try

            Try
                If g_작업환경.패치_계산서발행대장_자료종류 = False Then

                    ' This step tests the call's result directly. A False return leaves the shared
                    ' result flag as the previous step left it, and only an exception sets it
                    ' False here. The later steps written the same way behave alike.
                    If cDB.패치_계산서발행대장_자료종류(ScreenId) Then
                        g_작업환경.패치_계산서발행대장_자료종류 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_계산서발행대장_자료종류", "1")
                    End If
                End If
            Catch ex As Exception
                b변환매입매출데이터추가 = False
            End Try
            '2014.09.09 추가 - 시작 ==========================================
            Dim b표준정산전표만사용 As Boolean = False
            ' Mid is 1-based, so this compares only the first character of the product version
            ' string with "2".
            If Mid(g_작업환경.제품버전, 1, 1) = "2" Then
                b표준정산전표만사용 = True
            End If
            Try
                ' The four 계정과목 steps run in this order, each under its own flag and Try. A
                ' failure in the index step does not stop the update, deletion or 재무제표항목 steps
                ' from being attempted in the same run.
                If g_작업환경.패치_계정과목_인덱스생성 = False Then
                    If cDB.패치_계정과목_인덱스생성(ScreenId) Then
                        g_작업환경.패치_계정과목_인덱스생성 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_계정과목_인덱스생성", "1")
                    End If
                End If
            Catch ex As Exception
                b변환매입매출데이터추가 = False
            End Try
            Try
                If g_작업환경.패치_계정과목_업데이트 = False Then
                    If cDB.패치_계정과목_업데이트(ScreenId) Then
                        g_작업환경.패치_계정과목_업데이트 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_계정과목_업데이트", "1")
                    End If
                End If
            Catch ex As Exception
                b변환매입매출데이터추가 = False
            End Try

            Try
                If g_작업환경.패치_계정과목_삭제 = False Then
                    ' The method is 패치_계정과목_삭제및코드변경, but the flag and the key written to shared
                    ' settings are both named 패치_계정과목_삭제, without the 및코드변경 part.
                    If cDB.패치_계정과목_삭제및코드변경(ScreenId) Then
                        g_작업환경.패치_계정과목_삭제 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_계정과목_삭제", "1")
                    End If
                End If
            Catch ex As Exception
                b변환매입매출데이터추가 = False
            End Try

            Try
                If g_작업환경.패치_계정과목_재무제표항목 = False Then
                    If cDB.패치_계정과목_재무제표항목(ScreenId) Then
                        g_작업환경.패치_계정과목_재무제표항목 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_계정과목_재무제표항목", "1")
                    End If
                End If
            Catch ex As Exception
                b변환매입매출데이터추가 = False
            End Try

            Try
                If g_작업환경.패치_대체전표 = False Then
                    If cDB.패치_대체전표_생성(ScreenId) Then
                        g_작업환경.패치_대체전표 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_대체전표", "1")
                    End If
                End If
            Catch ex As Exception
                b변환매입매출데이터추가 = False
            End Try


            Try
                ' The 창고번호 and 창고정보 steps follow one another in a fixed order but do not test each
                ' other's results. Each is attempted on every startup until its own flag is
                ' recorded.
                If g_작업환경.패치_상품현재고_창고번호 = False Then
                    If cDB.패치_상품현재고_창고번호(ScreenId) Then
                        g_작업환경.패치_상품현재고_창고번호 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_상품현재고_창고번호", "1")
                    End If
                End If
            Catch ex As Exception
                b변환매입매출데이터추가 = False
            End Try

            Try
                If g_작업환경.패치_창고정보 = False Then
                    If cDB.패치_창고정보_생성(ScreenId) Then
                        g_작업환경.패치_창고정보 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_창고정보", "1")
                    End If
                End If
            Catch ex As Exception
                b변환매입매출데이터추가 = False
            End Try

            Try
                If g_작업환경.패치_매입매출장_창고번호 = False Then
                    If cDB.패치_매입매출장_창고번호(ScreenId) Then
                        g_작업환경.패치_매입매출장_창고번호 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_매입매출장_창고번호", "1")
                    End If
                End If
            Catch ex As Exception
                b변환매입매출데이터추가 = False
            End Try

            Try
                If g_작업환경.패치_상품실사재고_창고번호 = False Then
                    If cDB.패치_상품실사재고_창고번호(ScreenId) Then
                        g_작업환경.패치_상품실사재고_창고번호 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_상품실사재고_창고번호", "1")
                    End If
                End If
            Catch ex As Exception
                b변환매입매출데이터추가 = False
            End Try

            Try
                If g_작업환경.패치_전표_창고번호 = False Then
                    If cDB.패치_전표_창고번호(ScreenId) Then
                        g_작업환경.패치_전표_창고번호 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_전표_창고번호", "1")
                    End If
                End If
            Catch ex As Exception
                b변환매입매출데이터추가 = False
            End Try

            Try
                ' The 상품현재고 primary-key change comes after the 상품현재고 창고번호 step and keeps a
                ' separate flag, so a database can have one recorded and not the other.
                If g_작업환경.패치_상품현재고_기본키변경 = False Then
                    If cDB.패치_상품현재고_기본키변경(ScreenId) Then
                        g_작업환경.패치_상품현재고_기본키변경 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_상품현재고_기본키변경", "1")
                    End If
                End If
            Catch ex As Exception
                b변환매입매출데이터추가 = False
            End Try

            Try
                If g_작업환경.패치_전표종류_기본키추가 = False Then
                    ' The 전표종류 primary-key step runs before 패치_전표종류_추가. The latter is attempted
                    ' even when the key step failed in this run.
                    If cDB.패치_전표종류_기본키추가(ScreenId) Then
                        g_작업환경.패치_전표종류_기본키추가 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_전표종류_기본키추가", "1")
                    End If
                End If
            Catch ex As Exception
                b변환매입매출데이터추가 = False
            End Try

            Try
                If g_작업환경.패치_전표종류_추가 = False Then
                    If cDB.패치_전표종류_추가(ScreenId) Then
                        g_작업환경.패치_전표종류_추가 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_전표종류_추가", "1")
                    End If
                End If
            Catch ex As Exception
                b변환매입매출데이터추가 = False
            End Try

            Try
                If g_작업환경.패치_거래처여신한도_운반비부담자 = False Then
                    If cDB.패치_거래처여신한도_운반비부담자(ScreenId) Then
                        g_작업환경.패치_거래처여신한도_운반비부담자 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_거래처여신한도_운반비부담자", "1")
                    End If
                End If
            Catch ex As Exception
                b변환매입매출데이터추가 = False
            End Try

            Try
                If g_작업환경.패치_상품바코드 = False Then
                    If cDB.패치_상품바코드(ScreenId) Then
                        g_작업환경.패치_상품바코드 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_상품바코드", "1")
                    End If
                End If
            Catch ex As Exception
                b변환매입매출데이터추가 = False
            End Try

            Try

                If g_작업환경.패치_허브메카테이블 = False Then

                    ' Same all-or-nothing rule as the 디어몰 group: the first failure stops the rest,
                    ' and all eight calls run again at the next startup.
                    b변환매입매출데이터추가 = cls허브메카정산자료URL.createDB테이블(ScreenId)
                    If b변환매입매출데이터추가 = False Then Exit Try
                    b변환매입매출데이터추가 = cls허브메카주문서.createDB테이블(ScreenId)
                    If b변환매입매출데이터추가 = False Then Exit Try
                    b변환매입매출데이터추가 = cls허브메카주문상품.createDB테이블(ScreenId)
                    If b변환매입매출데이터추가 = False Then Exit Try
                    b변환매입매출데이터추가 = cls허브메카상품정보.createDB테이블(ScreenId)
                    If b변환매입매출데이터추가 = False Then Exit Try
                    b변환매입매출데이터추가 = cls허브메카상품분류.createDB테이블(ScreenId)
                    If b변환매입매출데이터추가 = False Then Exit Try
                    b변환매입매출데이터추가 = cls허브메카거래처정보.createDB테이블(ScreenId)
                    If b변환매입매출데이터추가 = False Then Exit Try
                    b변환매입매출데이터추가 = cls허브메카은행계좌.createDB테이블(ScreenId)
                    If b변환매입매출데이터추가 = False Then Exit Try
                    b변환매입매출데이터추가 = cls허브메카신용카드.createDB테이블(ScreenId)
                    If b변환매입매출데이터추가 = False Then Exit Try

                    If b변환매입매출데이터추가 Then
                        g_작업환경.패치_허브메카테이블 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_허브메카테이블", "1")
                    End If

                End If
            Catch ex As Exception
                b변환매입매출데이터추가 = False
            End Try

            Try
                If g_작업환경.패치_상품분류매핑 = False Then

                    b변환매입매출데이터추가 = cls상품분류_필드정보.createTable(ScreenId)
                    If b변환매입매출데이터추가 = False Then Exit Try

                    If b변환매입매출데이터추가 Then
                        g_작업환경.패치_상품분류매핑 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_상품분류매핑", "1")
                    End If
                End If

            Catch ex As Exception
                b변환매입매출데이터추가 = False
            End Try

            Try
                If g_작업환경.패치_사업장정보 = False Then

                    ' The table is created first and the default rows are added after it, and both
                    ' must succeed. On a retry the create call runs again before the default rows
                    ' are added.
                    b변환매입매출데이터추가 = cls사업장정보.create사업장정보(ScreenId)
                    If b변환매입매출데이터추가 = False Then Exit Try

                    b변환매입매출데이터추가 = cls사업장정보.기본자료추가()
                    If b변환매입매출데이터추가 = False Then Exit Try

                    If b변환매입매출데이터추가 Then
                        g_작업환경.패치_사업장정보 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_사업장정보", "1")
                    End If

                End If
            Catch ex As Exception
                b변환매입매출데이터추가 = False
            End Try

            Try
                If g_작업환경.패치_전표_타사업장전표번호 = False Then

                    ' This step runs after the 사업장정보 step and under its own flag, so it is
                    ' attempted in a run where 사업장정보 failed as well.
                    If cDB.패치_전표_타사업장전표번호(ScreenId) Then
                        g_작업환경.패치_전표_타사업장전표번호 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_전표_타사업장전표번호", "1")
                    End If
                End If
            Catch ex As Exception
                b변환매입매출데이터추가 = False
            End Try


            Try
                If g_작업환경.패치_전표종류_추가2 = False Then
                    ' This calls the same routine as the 패치_전표종류_추가 step, but under its own flag.
                    ' A database that already recorded the first flag runs the routine once more
                    ' and then records 패치_전표종류_추가2.
                    If cDB.패치_전표종류_추가(ScreenId) Then
                        g_작업환경.패치_전표종류_추가2 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_전표종류_추가2", "1")
                    End If
                End If
            Catch ex As Exception
                b변환매입매출데이터추가 = False
            End Try

            '2014.09.09 추가 - 끝 ============================================
            Try
                If g_작업환경.패치_오픈마켓 = False Then
                    ' 패치_오픈마켓 is recorded separately from 패치_오픈마켓매출주문서_서비스이용료 near the end. That
                    ' later step is attempted even when this one has not succeeded.
                    If cDB.패치_오픈마켓(ScreenId) Then
                        g_작업환경.패치_오픈마켓 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_오픈마켓", "1")
                    End If
                End If
            Catch ex As Exception
                b변환매입매출데이터추가 = False
            End Try

            Try
                If g_작업환경.패치_계정과목_기타도서인쇄비 = False Then
                    If cDB.패치_계정과목_기타도서인쇄비(ScreenId) Then
                        g_작업환경.패치_계정과목_기타도서인쇄비 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_계정과목_기타도서인쇄비", "1")
                    End If
                End If
            Catch ex As Exception
                b변환매입매출데이터추가 = False
            End Try

            Try
                If g_작업환경.패치_견적서_수량합계표시여부 = False Then
                    If cDB.패치_환경변수_견적서_수량합계표시여부(ScreenId) Then
                        g_작업환경.패치_견적서_수량합계표시여부 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_견적서_수량합계표시여부", "1")
                    End If
                End If
            Catch ex As Exception
                b변환매입매출데이터추가 = False
            End Try

            Try
                ' The 계산서발행대장 steps for 발행코드, 공급받는자_담당자, 담당자SMS, 일련번호 and 과세구분 each stand alone,
                ' as does the 세금계산서원장 step among them. One failing leaves the others to run and to
                ' record their own flags.
                If g_작업환경.패치_계산서발행대장_발행코드 = False Then
                    If cDB.패치_계산서발행대장_발행코드(ScreenId) Then
                        g_작업환경.패치_계산서발행대장_발행코드 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_계산서발행대장_발행코드", "1")
                    End If
                End If
            Catch ex As Exception
                b변환매입매출데이터추가 = False
            End Try

            Try
                If g_작업환경.패치_계산서발행대장_공급받는자_담당자 = False Then
                    If cDB.패치_계산서발행대장_공급받는자_담당자(ScreenId) Then
                        g_작업환경.패치_계산서발행대장_공급받는자_담당자 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_계산서발행대장_공급받는자_담당자", "1")
                    End If
                End If
            Catch ex As Exception
                b변환매입매출데이터추가 = False
            End Try

            Try
                If g_작업환경.패치_계산서발행대장_공급받는자_담당자SMS = False Then
                    ' The SMS step is attempted even when the 담당자 step just before it failed in
                    ' this run. A database can therefore end up with the SMS change recorded and
                    ' the 담당자 one not.
                    If cDB.패치_계산서발행대장_공급받는자_담당자SMS(ScreenId) Then
                        g_작업환경.패치_계산서발행대장_공급받는자_담당자SMS = True
                        cls환경설정.write공용변수값(ScreenId, "패치_계산서발행대장_공급받는자_담당자SMS", "1")
                    End If
                End If
            Catch ex As Exception
                b변환매입매출데이터추가 = False
            End Try

            Try
                If g_작업환경.패치_세금계산서원장_문서상태 = False Then
                    If cDB.패치_세금계산서원장_문서상태(ScreenId) Then
                        g_작업환경.패치_세금계산서원장_문서상태 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_세금계산서원장_문서상태", "1")
                    End If
                End If
            Catch ex As Exception
                b변환매입매출데이터추가 = False
            End Try

            Try
                If g_작업환경.패치_계산서발행대장_일련번호 = False Then
                    If cDB.패치_계산서발행대장_일련번호(ScreenId) Then
                        g_작업환경.패치_계산서발행대장_일련번호 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_계산서발행대장_일련번호", "1")
                    End If
                End If
            Catch ex As Exception
                b변환매입매출데이터추가 = False
            End Try

            Try
                If g_작업환경.패치_계산서발행대장_과세구분 = False Then
                    If cDB.패치_계산서발행대장_과세구분(ScreenId) Then
                        g_작업환경.패치_계산서발행대장_과세구분 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_계산서발행대장_과세구분", "1")
                    End If
                End If
            Catch ex As Exception
                b변환매입매출데이터추가 = False
            End Try

            Try

                If g_작업환경.패치_종합쇼핑몰관리_테이블 = False Then

                    ' Same all-or-nothing rule as the 디어몰 group: the first failure stops the rest,
                    ' and all eight calls run again at the next startup.
                    b변환매입매출데이터추가 = cls종합쇼핑몰상점.createDB테이블(ScreenId)
                    If b변환매입매출데이터추가 = False Then Exit Try
                    b변환매입매출데이터추가 = cls종합쇼핑몰매출주문서.createDB테이블(ScreenId)
                    If b변환매입매출데이터추가 = False Then Exit Try
                    b변환매입매출데이터추가 = cls종합쇼핑몰매출주문상품.createDB테이블(ScreenId)
                    If b변환매입매출데이터추가 = False Then Exit Try
                    b변환매입매출데이터추가 = cls종합쇼핑몰상품정보.createDB테이블(ScreenId)
                    If b변환매입매출데이터추가 = False Then Exit Try
                    b변환매입매출데이터추가 = cls종합쇼핑몰상품분류.createDB테이블(ScreenId)
                    If b변환매입매출데이터추가 = False Then Exit Try
                    b변환매입매출데이터추가 = cls종합쇼핑몰거래처정보.createDB테이블(ScreenId)
                    If b변환매입매출데이터추가 = False Then Exit Try
                    b변환매입매출데이터추가 = cls종합쇼핑몰은행계좌.createDB테이블(ScreenId)
                    If b변환매입매출데이터추가 = False Then Exit Try
                    b변환매입매출데이터추가 = cls종합쇼핑몰신용카드.createDB테이블(ScreenId)
                    If b변환매입매출데이터추가 = False Then Exit Try

                    If b변환매입매출데이터추가 Then
                        g_작업환경.패치_종합쇼핑몰관리_테이블 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_종합쇼핑몰관리_테이블", "1")
                    End If

                End If
            Catch ex As Exception
                b변환매입매출데이터추가 = False
            End Try

            Try
                If g_작업환경.패치_부서_테이블 = False Then
                    If cDB.패치_부서_테이블(ScreenId) Then
                        g_작업환경.패치_부서_테이블 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_부서_테이블", "1")
                    End If
                End If
            Catch ex As Exception
                b변환매입매출데이터추가 = False
            End Try

            Try
                ' The index change on 종합쇼핑몰매출주문상품 is attempted even in a run where the table group
                ' above stopped early. Only its own flag decides whether it runs.
                If g_작업환경.패치_종합쇼핑몰매출주문상품_인덱스변경 = False Then
                    If cDB.패치_종합쇼핑몰매출주문상품_인덱스변경(ScreenId) Then
                        g_작업환경.패치_종합쇼핑몰매출주문상품_인덱스변경 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_종합쇼핑몰매출주문상품_인덱스변경", "1")
                    End If
                End If
            Catch ex As Exception
                b변환매입매출데이터추가 = False
            End Try

            Try
            Catch ex As Exception
                b변환매입매출데이터추가 = False
            End Try

            Try
                If g_작업환경.패치_상품일자별매입가격_전표번호 = False Then
                    ' This step works on the same 상품일자별매입가격 name as the first patch in this method
                    ' but has its own flag. It is attempted even when that first patch has not
                    ' been recorded.
                    If cDB.패치_상품일자별매입가격_전표번호(ScreenId) Then
                        g_작업환경.패치_상품일자별매입가격_전표번호 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_상품일자별매입가격_전표번호", "1")
                    End If
                End If
            Catch ex As Exception
                b변환매입매출데이터추가 = False
            End Try

            Try

                If g_작업환경.패치_상품일자별매입가격_재고수량 = False Then
                    ' All four calls run on every startup until this flag is recorded. The results
                    ' are combined, so the flag is written only when all four calls succeed.
                    b변환매입매출데이터추가 = cDB.패치_상품일자별매입가격_수량(ScreenId)
                    ' And here does not short-circuit, so every call in the chain runs whatever
                    ' the earlier results. Example: if 패치_상품일자별매입가격_수량 returns False, the 재고수량,
                    ' 전표종류 and 매출가격세액미분리 calls still run, and the combined result stays False.
                    b변환매입매출데이터추가 = cDB.패치_상품일자별매입가격_재고수량(ScreenId) And b변환매입매출데이터추가
                    b변환매입매출데이터추가 = cDB.패치_상품일자별매입가격_전표종류(ScreenId) And b변환매입매출데이터추가
                    b변환매입매출데이터추가 = cDB.패치_상품일자별매입가격_매출가격세액미분리(ScreenId) And b변환매입매출데이터추가
                    If b변환매입매출데이터추가 Then

                        g_작업환경.패치_상품일자별매입가격_재고수량 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_상품일자별매입가격_재고수량", "1")
                    End If
                End If

            Catch ex As Exception
                b변환매입매출데이터추가 = False
            End Try

            setProcessMsg("기능 검사 및 업데이트 중..." & vbNewLine & _
                          "패치 중 - 독립몰연동인증키...", False)
            ' This runs on every startup and sits outside any inner Try. An exception here reaches
            ' the outer Catch and ends initForms with a rethrow, instead of being skipped like the
            ' patches.
            g_작업환경.환경설정.updateIsItLocalCanModify("플러그인_독립몰연동인증키", False, False)

            setProcessMsg("기능 검사 및 업데이트 중..." & vbNewLine & _
                          "패치 중 - 적정재고...", False)
            Try

                If g_작업환경.패치_상품매입가격_적정재고 = False Then

                    If cDB.패치_상품매입가격_적정재고(ScreenId) Then
                        g_작업환경.패치_상품매입가격_적정재고 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_상품매입가격_적정재고", "1")
                    End If
                End If

            Catch ex As Exception
                b변환매입매출데이터추가 = False
            End Try

            setProcessMsg("기능 검사 및 업데이트 중..." & vbNewLine & _
                          "패치 중 - 가격등급 테이블 확인...", False)
            ' cls상품가격등급 is built from ScreenId alone and is not handed cDB.
            Dim cPGR As New cls상품가격등급(ScreenId)
            ' This is not recorded as a patch. The table is checked on every startup, and the
            ' three tools 6170, 6171 and 6172 are hidden only when it is missing. The check is
            ' also outside an inner Try, so an exception here ends startup through the outer
            ' Catch.
            If cPGR.exist테이블() = False Then
                ToolbarManager.Tools.Item("6170").SharedProps.Visible = False
                ToolbarManager.Tools.Item("6171").SharedProps.Visible = False
                ToolbarManager.Tools.Item("6172").SharedProps.Visible = False
            End If

            ' From here on, each remaining patch that does work sets its own progress line before
            ' running. The text then names the step in progress rather than an earlier one.
            setProcessMsg("기능 검사 및 업데이트 중..." & vbNewLine & _
                  "패치 중 - 결제일자...", False)
            Try

                If g_작업환경.패치_거래처여신한도_결제일자 = False Then

                    If cDB.패치_거래처여신한도_결제일자(ScreenId) Then
                        g_작업환경.패치_거래처여신한도_결제일자 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_거래처여신한도_결제일자", "1")
                    End If
                End If

            Catch ex As Exception
                b변환매입매출데이터추가 = False
            End Try

            setProcessMsg("기능 검사 및 업데이트 중..." & vbNewLine & _
                          "패치 중 - 약정결제일...", False)
            ' This lets the progress text above repaint. The work runs on the UI thread, and the
            ' window would otherwise not refresh between steps.
            Application.DoEvents()
            Try
                If g_작업환경.패치_거래처여신한도_약정결제일 = False Then
                End If
            Catch ex As Exception
                b변환매입매출데이터추가 = False
            End Try

            setProcessMsg("기능 검사 및 업데이트 중..." & vbNewLine & _
                           "패치 중 - 서비스 이용료...", False)
            ' DoEvents also handles clicks and other pending input while startup runs. When
            ' initForms is entered from the logout or other-ID links, m_bDoEvents is already
            ' False, so those handlers return at once for such events.
            Application.DoEvents()
            Try

                If g_작업환경.패치_오픈마켓매출주문서_서비스이용료 = False Then

                    If cDB.패치_오픈마켓매출주문서_서비스이용료(ScreenId) Then
                        g_작업환경.패치_오픈마켓매출주문서_서비스이용료 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_오픈마켓매출주문서_서비스이용료", "1")
                    End If
                End If

            Catch ex As Exception
                b변환매입매출데이터추가 = False
            End Try


            Dim cEL As New cls전표(ScreenId)

            setProcessMsg("기능 검사 및 업데이트 중..." & vbNewLine & _
                          "패치 중 - 전표 (미처리여부)...", False)
            Application.DoEvents()
            Try

                If g_작업환경.패치_전표_미처리여부 = False Then

                    b변환매입매출데이터추가 = cDB.alterTable전표_미처리여부(ScreenId)
                    If b변환매입매출데이터추가 = False Then Exit Try

                    If b변환매입매출데이터추가 Then
                        g_작업환경.패치_전표_미처리여부 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_전표_미처리여부", "1")
                    End If
                End If

            Catch ex As Exception
                b변환매입매출데이터추가 = False
            End Try

            setProcessMsg("기능 검사 및 업데이트 중..." & vbNewLine & _
                         "패치 중 - 거래처여신한도 (이메일전송여부)...", False)
            Application.DoEvents()
            Try

                If g_작업환경.패치_거래처여신한도_이메일전송여부 = False Then

                    b변환매입매출데이터추가 = cDB.alterTable거래처여신한도_이메일전송여부(ScreenId)
                    If b변환매입매출데이터추가 = False Then Exit Try

                    If b변환매입매출데이터추가 Then
                        g_작업환경.패치_거래처여신한도_이메일전송여부 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_거래처여신한도_이메일전송여부", "1")
                    End If
                End If

            Catch ex As Exception
                b변환매입매출데이터추가 = False
            End Try


            ' Close is called whether or not the open above ran or succeeded, and any error on
            ' close is ignored.
            setProcessMsg("기능 검사 및 업데이트 중..." & vbNewLine & "close MySql...", False)
            Try
                cDB.closeMySQL()
            Catch ex As Exception

            End Try

            ' The last stages use _dialog.setMsg instead of setProcessMsg. Its second argument is
            ' True only for the 자료 검색 line further down.
            _dialog.setMsg("기능 정리 중...", False, False)
            ' This lets the 기능 정리 text paint before set기능사용여부 runs on the UI thread.
            Application.DoEvents()
            ' This runs only after every patch attempt above has finished, whatever their results.
            set기능사용여부()
            ' The start tab is chosen by key, so "사내게시판" and "작업설정" must match the tab keys
            ' defined on MainTabs.
            If g_작업환경.b사내게시판_첫화면표시 Then
                MainTabs.SelectedTab = MainTabs.Tabs("사내게시판")
            Else
                MainTabs.SelectedTab = MainTabs.Tabs("작업설정")
            End If

            ' The dialog is made visible again here because earlier prompts may have left it
            ' hidden.
            _dialog.setMsg("자료 검색 중...", True, False)
            _dialog.Visible = True
            ' This lets the dialog repaint with the 자료 검색 text before the four loads run on the UI
            ' thread.
            Application.DoEvents()
            ' The four loads run after the start tab has been chosen and only on a run that
            ' reaches this point. A failed check or a rethrown exception leaves them unrun.
            set사내게시판()
            set작업설정()
            set작업상태()
            setDebugTab()

            ' True is assigned only here, after the loads. An exception in any of them goes to the
            ' Catch, and this line is skipped.
            initForms = True

        Catch ex As Exception
            ' The result is reset before the rethrow, though a caller that gets the exception
            ' receives no return value at all.
            initForms = False
            ' The dialog is hidden first so it does not stay on screen over whatever the caller
            ' shows for the error.
            _dialog.Visible = False
            ' ex.ToString() keeps the original message and stack trace as text. The caller,
            ' however, receives a plain Exception without the original type or InnerException.
            Throw New Exception(ex.ToString())
        End Try
    End Function


End Class
