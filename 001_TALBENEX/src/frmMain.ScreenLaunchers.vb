' Opens or brings forward the child screens started from the main form, each launchNNNN working on
' a frmMain field named DialogNNNN. A typical launcher first calls the matching EnsureDialog
' routine and then stamps the screen with the caller ID from cls공통.getScrId(ScreenId). It shows
' the form only when it is not already visible, and gives it focus only while its m_b오류발생 flag is
' False. Exceptions are reported through disErrMsg with ScreenId, and in most launchers the dialog
' is disposed first. launch4310, launch4320, launch4330 and launch4340 all drive the one
' Dialog4330 and differ only in the m_str전표종류 value they set.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports TALBENEX.cls공통
Imports MySql.Data.MySqlClient
Imports Infragistics.Win.UltraWinGrid

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "  1. 변수선언부"
    '--------------------------------------------- [1. 변수 선언부] -----------------------------------------------------
#Region "화면 ID 선언"
#End Region

#Region "Flag Property 변수 선언부"


#End Region

#Region "Structure 선언부"

#End Region

#End Region

#Region "  개별 폼을 화면 출력하기 위해 Lauch하는 프로시져 선언"
    '--------------------------------------------- [화면 출력 Launch] ----------------------------------------------
' 매입/매출전표

    Private Sub launch4110()
        Try
            ' EnsureDialog4110 runs before any member of Dialog4110 is touched, because every
            ' later line in this Try reads that field directly, so keep this call first.
            Call EnsureDialog4110()
            ' The caller ID is written before the visibility test, so it is refreshed on every
            ' launch, even when the screen is already open.
            Dialog4110.m_strCallerID = cls공통.getScrId(ScreenId)
            If Not Dialog4110.Visible Then
                ' m_str상품코드 is cleared only when the screen is being opened fresh; if it is
                ' already visible, the 상품코드 it currently holds is kept.
                Dialog4110.m_str상품코드 = ""
                Dialog4110.Show()
            End If

            ' The flag is read after Show, so a value the form sets while it is being shown is
            ' taken into account; when it is True the screen is left unfocused.
            If Dialog4110.m_b오류발생 = False Then
                Dialog4110.Focus()
            End If

        Catch ex As Exception
            ' In this launcher the error is only reported and Dialog4110 is left as it is, with no
            ' Dispose step before disErrMsg.
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    ' 전표입력

    Private Sub launch4200()
        Try
            Call EnsureDialog4200()
            Dialog4200.m_strCallerID = cls공통.getScrId(ScreenId)
            ' Show is skipped for an already visible form, so a second launch at most refocuses
            ' the existing window and whatever was entered there stays.
            If Not Dialog4200.Visible Then
                Dialog4200.Show()
            End If
            If Dialog4200.m_b오류발생 = False Then
                Dialog4200.Focus()
            End If
        Catch ex As Exception
            ' Dispose sits in its own Try with an empty Catch so that a failure while disposing
            ' cannot stop disErrMsg from reporting the original exception.
            Try
                ' The Nothing test keeps Dispose from being called on an empty field, for example
                ' when the exception came from EnsureDialog4200 before any form was assigned.
                If Dialog4200 IsNot Nothing Then Dialog4200.Dispose()
            Catch
            End Try
            ' Reporting comes after disposal, so the failed screen is already disposed when
            ' disErrMsg runs.
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub launch4210()
        Try
            Call EnsureDialog4210()
            Dialog4210.m_strCallerID = cls공통.getScrId(ScreenId)
            If Not Dialog4210.Visible Then
                Dialog4210.Show()
            End If
            ' A True m_b오류발생 only skips Focus; it does not close or dispose the screen, and only
            ' an exception reaches the disposal below.
            If Dialog4210.m_b오류발생 = False Then
                Dialog4210.Focus()
            End If
        Catch ex As Exception
            Try
                If Dialog4210 IsNot Nothing Then Dialog4210.Dispose()
            Catch
            End Try
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub launch4220()
        Try
            Call EnsureDialog4220()
            Dialog4220.m_strCallerID = cls공통.getScrId(ScreenId)
            ' Visible is False both for a form never shown and for one that was hidden, so either
            ' case goes through Show here.
            If Not Dialog4220.Visible Then
                Dialog4220.Show()
            End If
            If Dialog4220.m_b오류발생 = False Then
                Dialog4220.Focus()
            End If
        Catch ex As Exception
            Try
                If Dialog4220 IsNot Nothing Then Dialog4220.Dispose()
            Catch
            End Try
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub launch4222()
        Try
            Call EnsureDialog4222()
            ' Because m_strCallerID is overwritten on each call, the screen holds the ID from the
            ' most recent launch, not the first one.
            Dialog4222.m_strCallerID = cls공통.getScrId(ScreenId)
            If Not Dialog4222.Visible Then
                Dialog4222.Show()
            End If
            If Dialog4222.m_b오류발생 = False Then
                Dialog4222.Focus()
            End If
        Catch ex As Exception
            Try
                If Dialog4222 IsNot Nothing Then Dialog4222.Dispose()
            Catch
            End Try
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub launch4230()
        Try
            Call EnsureDialog4230()
            Dialog4230.m_strCallerID = cls공통.getScrId(ScreenId)
            If Not Dialog4230.Visible Then
                Dialog4230.Show()
            End If
            If Dialog4230.m_b오류발생 = False Then
                Dialog4230.Focus()
            End If
        Catch ex As Exception
            ' Any exception in the Try disposes Dialog4230, even if the screen had been open and
            ' in use before this launch and the failure came from getScrId or Focus.
            Try
                If Dialog4230 IsNot Nothing Then Dialog4230.Dispose()
            Catch
            End Try
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub launch4300()
        Try
            Call EnsureDialog4300()
            Dialog4300.m_strCallerID = cls공통.getScrId(ScreenId)
            If Not Dialog4300.Visible Then
                Dialog4300.Show()
            End If
            If Dialog4300.m_b오류발생 = False Then
                Dialog4300.Focus()
            End If
        Catch ex As Exception
            Try
                If Dialog4300 IsNot Nothing Then Dialog4300.Dispose()
            Catch
            End Try
            ' disErrMsg gets the same main-form ScreenId that getScrId was given above, not an ID
            ' taken from Dialog4300.
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ' 위탁전표입력  

    Private Sub launch4310()        '- 위탁입고
        Try
            ' This launcher uses EnsureDialog4330 and Dialog4330 rather than a form numbered 4310;
            ' all four launchers from 4310 to 4340 share this one screen.
            Call EnsureDialog4330()
            Dialog4330.m_strCallerID = cls공통.getScrId(ScreenId)
            ' m_str전표종류 is assigned before the Visible test. With the screen already open,
            ' launching 4320 after 4310 switches it from 데모위탁 to 판매위탁 without Show being called
            ' again.
            Dialog4330.m_str전표종류 = cls전표종류.데모위탁
            If Not Dialog4330.Visible Then
                Dialog4330.Show()
            End If
            If Dialog4330.m_b오류발생 = False Then
                Dialog4330.Focus()
            End If
        Catch ex As Exception
            Try
                ' Because the screen is shared, a failure here disposes the Dialog4330 that
                ' launch4320, launch4330 or launch4340 may have opened.
                If Dialog4330 IsNot Nothing Then Dialog4330.Dispose()
            Catch
            End Try
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub launch4320()        '- 위탁전표입력
        Try
            Call EnsureDialog4330()
            Dialog4330.m_strCallerID = cls공통.getScrId(ScreenId)
            ' Only this assignment, 판매위탁, sets this launcher apart from launch4310.
            Dialog4330.m_str전표종류 = cls전표종류.판매위탁
            If Not Dialog4330.Visible Then
                Dialog4330.Show()
            End If
            If Dialog4330.m_b오류발생 = False Then
                Dialog4330.Focus()
            End If
        Catch ex As Exception
            Try
                If Dialog4330 IsNot Nothing Then Dialog4330.Dispose()
            Catch
            End Try
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub launch4330()        ' -수탁입고
        Try
            Call EnsureDialog4330()
            Dialog4330.m_strCallerID = cls공통.getScrId(ScreenId)
            ' 데모수탁 is set here; the rest of the sequence matches the other three Dialog4330
            ' launchers.
            Dialog4330.m_str전표종류 = cls전표종류.데모수탁
            If Not Dialog4330.Visible Then
                Dialog4330.Show()
            End If
            If Dialog4330.m_b오류발생 = False Then
                Dialog4330.Focus()
            End If
        Catch ex As Exception
            Try
                If Dialog4330 IsNot Nothing Then Dialog4330.Dispose()
            Catch
            End Try
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub launch4340()        '- 수탁전표입력
        Try
            Call EnsureDialog4330()
            Dialog4330.m_strCallerID = cls공통.getScrId(ScreenId)
            ' 판매수탁 is the fourth kind: 데모위탁, 판매위탁, 데모수탁 and 판매수탁 each come from exactly one
            ' launcher.
            Dialog4330.m_str전표종류 = cls전표종류.판매수탁
            If Not Dialog4330.Visible Then
                Dialog4330.Show()
            End If
            If Dialog4330.m_b오류발생 = False Then
                Dialog4330.Focus()
            End If
        Catch ex As Exception
            Try
                If Dialog4330 IsNot Nothing Then Dialog4330.Dispose()
            Catch
            End Try
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

  
#End Region

#Region "각종 장부조회"
    Private Sub launch5100()
        Try
            Call EnsureDialog5100()
            Dialog5100.m_strCallerID = cls공통.getScrId(ScreenId)
            ' Only a form that is not visible is shown, so a ledger screen already on display
            ' keeps whatever it currently shows.
            If Not Dialog5100.Visible Then
                Dialog5100.Show()
            End If
            If Dialog5100.m_b오류발생 = False Then
                Dialog5100.Focus()
            End If
        Catch ex As Exception
            Try
                If Dialog5100 IsNot Nothing Then Dialog5100.Dispose()
            Catch
            End Try
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub launch5210()
        Try
            Call EnsureDialog5210()
            Dialog5210.m_strCallerID = cls공통.getScrId(ScreenId)
            ' If Show raises an exception, the Catch below disposes Dialog5210 before the error
            ' message appears.
            If Not Dialog5210.Visible Then
                Dialog5210.Show()
            End If
            If Dialog5210.m_b오류발생 = False Then
                Dialog5210.Focus()
            End If
        Catch ex As Exception
            Try
                If Dialog5210 IsNot Nothing Then Dialog5210.Dispose()
            Catch
            End Try
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub launch5300()
        Try
            Call EnsureDialog5300()
            Dialog5300.m_strCallerID = cls공통.getScrId(ScreenId)
            If Not Dialog5300.Visible Then
                Dialog5300.Show()
            End If
            If Dialog5300.m_b오류발생 = False Then
                Dialog5300.Focus()
            End If
        Catch ex As Exception
            Try
                ' The Nothing check matters when EnsureDialog5300 itself threw, since Dialog5300
                ' may then hold no form.
                If Dialog5300 IsNot Nothing Then Dialog5300.Dispose()
            Catch
            End Try
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
   
    Private Sub launch5302()
        Try
            ' As in the other launchers, Dialog5302 must be prepared by EnsureDialog5302 before
            ' m_strCallerID is set on it.
            Call EnsureDialog5302()
            Dialog5302.m_strCallerID = cls공통.getScrId(ScreenId)
            If Not Dialog5302.Visible Then
                Dialog5302.Show()
            End If
            If Dialog5302.m_b오류발생 = False Then
                Dialog5302.Focus()
            End If
        Catch ex As Exception
            Try
                If Dialog5302 IsNot Nothing Then Dialog5302.Dispose()
            Catch
            End Try
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub launch5310()        '잔고조회
        Try
            Call EnsureDialog5310()
            Dialog5310.m_strCallerID = cls공통.getScrId(ScreenId)
            If Not Dialog5310.Visible Then
                Dialog5310.Show()
            End If
            ' A screen that reports an error through m_b오류발생 stays where it is in the window order
            ' instead of being focused.
            If Dialog5310.m_b오류발생 = False Then
                Dialog5310.Focus()
            End If
        Catch ex As Exception
            Try
                If Dialog5310 IsNot Nothing Then Dialog5310.Dispose()
            Catch
            End Try
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub launch5320()        '거래처 환불 가능금액 조회
      
    End Sub
    Private Sub launch5330()
        Try
            Call EnsureDialog5330()
            Dialog5330.m_strCallerID = cls공통.getScrId(ScreenId)
            If Not Dialog5330.Visible Then
                Dialog5330.Show()
            End If
            If Dialog5330.m_b오류발생 = False Then
                Dialog5330.Focus()
            End If
        Catch ex As Exception
            ' Disposal failures are swallowed here so that the report below always gets the
            ' original exception.
            Try
                If Dialog5330 IsNot Nothing Then Dialog5330.Dispose()
            Catch
            End Try
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
#End Region

#Region "거래처 관리"
    Private Sub launch5600()
        Try
            Call EnsureDialog5600()
            Dialog5600.m_strCallerID = cls공통.getScrId(ScreenId)
            ' Re-launching an open Dialog5600 changes only m_strCallerID and possibly focus;
            ' nothing else on the screen is reset.
            If Not Dialog5600.Visible Then
                Dialog5600.Show()
            End If
            If Dialog5600.m_b오류발생 = False Then
                Dialog5600.Focus()
            End If
        Catch ex As Exception
            Try
                If Dialog5600 IsNot Nothing Then Dialog5600.Dispose()
            Catch
            End Try
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub launch5602()
        Try
            Call EnsureDialog5602()
            Dialog5602.m_strCallerID = cls공통.getScrId(ScreenId)
            ' Visible is tested after the caller ID is set, so an open Dialog5602 still receives
            ' the new ID.
            If Not Dialog5602.Visible Then
                Dialog5602.Show()
            End If
            If Dialog5602.m_b오류발생 = False Then
                Dialog5602.Focus()
            End If
        Catch ex As Exception
            Try
                If Dialog5602 IsNot Nothing Then Dialog5602.Dispose()
            Catch
            End Try
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub launch5604()
        Try
            Call EnsureDialog5604()
            Dialog5604.m_strCallerID = cls공통.getScrId(ScreenId)
            If Not Dialog5604.Visible Then
                Dialog5604.Show()
            End If
            ' The error flag is checked whether or not Show ran on this call, so an open screen
            ' with the flag already True is not refocused.
            If Dialog5604.m_b오류발생 = False Then
                Dialog5604.Focus()
            End If
        Catch ex As Exception
            Try
                If Dialog5604 IsNot Nothing Then Dialog5604.Dispose()
            Catch
            End Try
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub launch5606()
        Try
            Call EnsureDialog5606()
            Dialog5606.m_strCallerID = cls공통.getScrId(ScreenId)
            If Not Dialog5606.Visible Then
                Dialog5606.Show()
            End If
            If Dialog5606.m_b오류발생 = False Then
                Dialog5606.Focus()
            End If
        Catch ex As Exception
            ' Any exception from setting the caller ID, Show or Focus ends with Dialog5604
            ' disposed and the message shown.
            Try
                If Dialog5606 IsNot Nothing Then Dialog5606.Dispose()
            Catch
            End Try
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub launch5610()
        Try
            Call EnsureDialog5610()
            Dialog5610.m_strCallerID = cls공통.getScrId(ScreenId)
            ' A fresh open resets the inquiry inputs, while an already open screen keeps its
            ' current dates, code and name.
            If Not Dialog5610.Visible Then
                Dialog5610.m_strCallerID = cls공통.getScrId(ScreenId)
                ' Both dates take DateTime.Now, which includes the time of day, so start and end
                ' are the same moment when the screen first appears.
                Dialog5610.m_dt시작일자 = DateTime.Now
                Dialog5610.m_dt종료일자 = DateTime.Now
                ' The 거래처 code and name are cleared together so the screen does not open holding a
                ' code without its name.
                Dialog5610.m_str거래처코드 = ""
                Dialog5610.m_str거래처명 = ""
                Dialog5610.Show()
            End If
            ' Focus depends on m_b오류발생 after the fresh values above have been set and Show has
            ' run.
            If Dialog5610.m_b오류발생 = False Then
                Dialog5610.Focus()
            End If
        Catch ex As Exception
            Try
                If Dialog5610 IsNot Nothing Then Dialog5610.Dispose()
            Catch
            End Try
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub launch5620()
        Try
            Call EnsureDialog5620()
            Dialog5620.m_strCallerID = cls공통.getScrId(ScreenId)
            ' Dialog5620 follows the common rule: Show only when hidden, Focus only when m_b오류발생
            ' is False.
            If Not Dialog5620.Visible Then
                Dialog5620.Show()
            End If
            If Dialog5620.m_b오류발생 = False Then
                Dialog5620.Focus()
            End If
        Catch ex As Exception
            Try
                If Dialog5620 IsNot Nothing Then Dialog5620.Dispose()
            Catch
            End Try
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub
   
    Private Sub launch5621()
        Try
            Call EnsureDialog5621()
            Dialog5621.m_strCallerID = cls공통.getScrId(ScreenId)
            If Not Dialog5621.Visible Then
                Dialog5621.Show()
            End If
            If Dialog5621.m_b오류발생 = False Then
                Dialog5621.Focus()
            End If
        Catch ex As Exception
            ' Dialog5621 is disposed only from this Catch path; a normal launch never disposes it.
            Try
                If Dialog5621 IsNot Nothing Then Dialog5621.Dispose()
            Catch
            End Try
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub launch5622()
        Try
            Call EnsureDialog5622()
            Dialog5622.m_strCallerID = cls공통.getScrId(ScreenId)
            ' An already open Dialog5622 is not shown again, only stamped with the caller ID and
            ' refocused when its flag allows.
            If Not Dialog5622.Visible Then
                Dialog5622.Show()
            End If
            If Dialog5622.m_b오류발생 = False Then
                Dialog5622.Focus()
            End If
        Catch ex As Exception
            Try
                ' The inner Try keeps an exception from Dispose from skipping the disErrMsg call
                ' that follows.
                If Dialog5622 IsNot Nothing Then Dialog5622.Dispose()
            Catch
            End Try
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

#End Region

End Class
