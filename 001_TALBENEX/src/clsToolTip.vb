' Holds the Korean help texts shown to users for buttons and input fields, such as adding, viewing
' or editing vouchers, Excel export, printing, closing and stock adjustment. Each text is a Public
' Shared field that is not ReadOnly, so code can read it without an instance, and any reassignment
' is seen across the whole application.
Option Strict Off
Option Explicit On

Public Class clsToolTip

    Public Shared MSG_전표추가 As String = "신규 전표를 입력합니다."
    Public Shared MSG_전표조회 As String = "선택한 자료의 전표를 조회합니다."
    Public Shared MSG_전표수정 As String = "선택한 자료의 전표를 수정합니다."
    Public Shared MSG_상품별입출고내역 As String = "선택한 상품의 입출고내역을 조회합니다."
    Public Shared MSG_거래처별입출고내역 As String = "선택한 거래처의 거래내역을 조회합니다."
    Public Shared MSG_재고수불부 As String = "선택한 상품의 입출고 내역 및 재고수량을 조회합니다."
    Public Shared MSG_엑셀저장 As String = "자료를 엑셀파일로 저장합니다."
    Public Shared MSG_미리보기 As String = "자료를 인쇄하기 전에 화면에 표시하는 미리보기입니다."
    Public Shared MSG_인쇄 As String = "자료를 인쇄합니다."
    Public Shared MSG_닫기 As String = "이 화면을 종료합니다."
    ''' <summary>
    ''' The two sentences are joined with vbCrLf, so the text shows on two lines. It says to run
    ''' day-end closing after all vouchers are entered, and before viewing that day's cash balance.
    ''' </summary>
    Public Shared MSG_일마감 As String = "당일에 입력된 자료를 집계하여 마감하는 작업이며 모든전표를 입력한 후에 수행합니다." & vbCrLf & _
                                          "일마감작업은 당일의 시재를 조회하기 전에 반드시 실행되어야 합니다."
    Public Shared MSG_재고조정 As String = "전표 입력으로 상품의 재고수량을 조정합니다."
    Public Shared MSG_재고일괄조정 As String = "재고장에서 실사재고를 입력한 후 여러 상품을 일괄적으로 재고를 조정합니다."
    Public Shared MSG_기초재고등록 As String = "상품의 초기 재고수량을 등록합니다."
    Public Shared MSG_기초재고집계 As String = "등록된 상품의 초기 재고수량을 금액으로 계산하여 상품계정 기초잔액으로 등록합니다."
    Public Shared MSG_기초잔액집계 As String = "거래처별로 나누어진 기초잔액을 계정별로 집계하여 등록합니다."
    Public Shared MSG_현재고집게 As String = "상품의 현재고를 재계산합니다."
    Public Shared MSG_추가 As String = "신규 자료를 추가합니다."
    Public Shared MSG_수정 As String = "선택한 자료를 수정합니다."
    Public Shared MSG_폐기 As String = "선택한 자료를 폐기합니다."
    Public Shared MSG_조회 As String = "선택한 자료를 조회합니다."
    Public Shared MSG_새로고치기 As String = "최신 자료를 화면에 표시합니다."
    ''' <summary>
    ''' The five lines are joined with vbCrLf. They explain that cost of sales should be
    ''' recalculated only after every voucher for the trade date is entered, because purchase prices
    ''' are not yet exact when a sale is entered.
    ''' </summary>
    Public Shared MSG_매출원가재계산 As String = "매출원가를 재계산합니다." & vbCrLf & _
                                                 "매출전표가 입력되는 시점에서는 매입전표 입력시점 등의" & vbCrLf & _
                                                 "부정확한 매입가격으로 인해 매출원가를 정확히 계산할 수 없습니다." & vbCrLf & _
                                                 "그러므로 해당 거래일자의 전표를 모두 입력한 이후에 매출원가를" & vbCrLf & _
                                                 "계산해야만 정확성를 기할 수 있으며 근접한 매출이익을 계산할 수 있습니다"


    ''' <summary>
    ''' Date fields come in pairs: 37 and 38 give a search period, and 39 and 40 give a totalling
    ''' period.
    ''' </summary>
    Public Shared MSG_내역_시작일자 As String = "검색할 기간의 시작일자입니다."
    Public Shared MSG_내역_종료일자 As String = "검색할 기간의 종료일자입니다."
    Public Shared MSG_집계_시작일자 As String = "집계할 기간의 시작일자입니다."
    Public Shared MSG_집계_종료일자 As String = "집계할 기간의 종료일자입니다."
    Public Shared MSG_검색어 As String = "검색할 단어를 입력한 후 엔터키를 누르면 해당 단어가 포함된 자료를 검색합니다."
    Public Shared MSG_검색 As String = "검색작업을 실행합니다."
    ''' <summary>
    ''' No vbCrLf is used here, so the four stock-type definitions show as one line.
    ''' </summary>
    Public Shared MSG_재고종류 As String = "재고 종류는 상품=일반상품, AS상품=A/S입고상품, " & _
                                           "데모상품=데모용으로 받은 수탁상품, 수탁상품=판매용으로 받은 수탁상품을 의미합니다."
    Public Shared MSG_전표종류 As String = "검색할 전표종류입니다."

End Class
