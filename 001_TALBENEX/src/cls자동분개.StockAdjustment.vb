' Writes a stock-adjustment slip's item line into the 매입매출장 ledger and then updates current stock
' through 상품현재고기록, rejecting any slip whose 전표종류 is not 재고조정.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.Odbc
Partial Public Class cls자동분개

 ''' <summary>
 ''' Returns True after both writes, or when str상품코드 is empty. Returns False, skipping the stock
 ''' update, if the ledger write fails, and returns False if the stock update fails. Exceptions are
 ''' rethrown with their original text.
 ''' </summary>
 Public Function 상품관련자료기록_재고조정(ByRef 전표 As cls전표, ByVal str상품코드 As String, _
                                     ByVal n현재고 As Double, ByVal n수량 As Double, ByVal d단가 As Double, ByVal d합계금액 As Double, ByVal str비고 As String) As Boolean
  Try
   '-------------------------------------------------------------------------
   '입력된 전표내역에 따라서,
   '매입매출장 자료를 기록한다.
   '-------------------------------------------------------------------------
   Select Case 전표.전표종류
    Case cls전표종류.재고조정
    Case Else
     Throw New Exception("전표종류 '" & 전표.전표종류 & "'는 재고조정 전표가 아닙니다.")
   End Select
   '-------------------------------------------------------------------------
   '1.매입매출장 자료를 기록
   '-------------------------------------------------------------------------
   Dim objMsj As New cls매입매출장
   Dim objSji As New cls상품현재고
   Dim objSsp As New cls상품매입가격
   전표내용을매입매출장에대입(전표, objMsj)
   objMsj.상품코드 = str상품코드
   objSji.상품코드 = objMsj.상품코드
   objSsp.상품코드 = objMsj.상품코드
   objMsj.창고번호 = 전표.창고번호
   objSji.창고번호 = 전표.창고번호
   If objMsj.상품코드 <> "" Then
    objMsj.수량 = n수량 '변환계수곱하지마세요
    objMsj.단가 = d단가
    objMsj.이전단가 = d단가
    objMsj.이전단가세액포함여부 = "N"
    If g_작업환경.b부가세포함매입단가 Then
     objMsj.이전단가세액포함여부 = "Y"
    End If
    objMsj.합계금액 = d합계금액
    objMsj.공급가 = objMsj.합계금액
    objMsj.부가세 = 0
    If 전표.부가세율 <> 0 Then
     ' 합계금액 is treated as tax-inclusive: at rate 10, 11000 / 1.1 gives 10000 supply and 1000 tax,
     ' with the supply rounded by round_internal.
     objMsj.공급가 = cls작업환경.round_internal(objMsj.합계금액 / ((전표.부가세율 + 100) / 100))
     objMsj.부가세 = objMsj.합계금액 - objMsj.공급가
    End If
    objMsj.현재고 = n현재고
    objMsj.비고 = str비고
    If objMsj.write레코드(DatabaseManager.cls기록종류.추가) = False Then
     Exit Function
    End If
    If 상품현재고기록(전표, objMsj, objSji) = False Then
     Exit Function
    End If
   End If
   상품관련자료기록_재고조정 = True
  Catch ex As Exception
   Throw New Exception(ex.ToString)
  End Try  '======================================
 End Function

End Class
