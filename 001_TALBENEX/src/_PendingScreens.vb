' PENDING PLACEHOLDERS (lead): declarations of the screens that the files use and don't hold,
' only so that the build gets past them while the screens are written. Each class leaves this file
' when its real screen lands; the file is deleted when empty.

Partial Public Class AccountInfoForm
    Inherits System.Windows.Forms.Form
    Public m_strCallerID As String
End Class

Partial Public Class AccountSearchForm
    Inherits System.Windows.Forms.Form
    Public m_n거래처구분 As Integer
    Public m_str검색어 As String
    Public m_str검색코드 As String
    Public m_str계정명 As String
    Public m_str계정분류 As String
    Public m_str계정코드 As String
End Class

Partial Public Class AssemblyTemplateForm
    Inherits System.Windows.Forms.Form
End Class

Partial Public Class BankAccountEditForm
    Inherits System.Windows.Forms.Form
    Public m_bModified As Boolean
    Public m_b기초잔액변경 As Boolean
    Public m_dlg6200 As BankAccountForm
    Public m_strCallerID As String
    Public m_str계좌번호 As String
    Public m_str작업종류 As String
End Class

Partial Public Class BankTransactionForm
    Inherits System.Windows.Forms.Form
    Public m_bWrittenData As Boolean
    Public m_d은행금액 As Decimal
    Public m_d합계금액 As Decimal
    Public m_n입출금구분 As Integer
    Public m_str작업종류 As String
    Public m_str첫번째계좌명 As String
    Public m_str첫번째계좌번호 As String
    Public m_str첫번째계좌은행명 As String
    Public m_거래일자 As Date
    Public m_적요 As String
    Public m_전표번호 As Integer
    Public m_전표보조종류 As String
    Public m_전표종류 As String
    Public m_전표종류명 As String
End Class

Partial Public Class BankTransferForm
    Inherits System.Windows.Forms.Form
    Public Sub initForms(Optional ByVal a As Object = Nothing)
    End Sub
    Public m_strCallerID As String
    Public m_str작업종류 As String
    Public m_str전표종류 As String
    Public m_거래일자 As Date
    Public m_전표번호 As Integer
End Class

Partial Public Class CardInfoForm
    Inherits System.Windows.Forms.Form
    Public m_strCallerID As String
End Class

Partial Public Class CardListForm
    Inherits System.Windows.Forms.Form
    Public m_b오류발생 As Boolean
    Public m_strCallerID As String
    Public WithEvents spread신용카드 As New FarPoint.Win.Spread.FpSpread
End Class

Partial Public Class CategoryForm
    Inherits System.Windows.Forms.Form
    Public m_strCallerID As String
End Class

Partial Public Class CustomerRecentTradesForm
    Inherits System.Windows.Forms.Form
    Public WithEvents chk세액미포함금액계산 As New System.Windows.Forms.CheckBox
    Public Sub initForms(Optional ByVal a As Object = Nothing)
    End Sub
    Public m_b오류발생 As Boolean
    Public m_b최근거래조회 As Boolean
    Public m_dt시작일자 As Date
    Public m_dt종료일자 As Date
    Public m_strCallerID As String
    Public m_str거래처명 As String
    Public m_str거래처코드 As String
End Class

Partial Public Class DanawaAccountForm
    Inherits System.Windows.Forms.Form
    Public m_strCallerID As String
End Class

Partial Public Class DanawaCardForm
    Inherits System.Windows.Forms.Form
    Public m_strCallerID As String
End Class

Partial Public Class DialogForm0093
    Inherits System.Windows.Forms.Form
    Public m_b오류발생 As Boolean
End Class

Partial Public Class DialogForm2010
    Inherits System.Windows.Forms.Form
End Class

Partial Public Class DialogForm2310
    Inherits System.Windows.Forms.Form
    Public m_b오류발생 As Boolean
End Class

Partial Public Class DialogForm2330
    Inherits System.Windows.Forms.Form
    Public m_b오류발생 As Boolean
End Class

Partial Public Class DialogForm3001
    Inherits System.Windows.Forms.Form
    Public m_b오류발생 As Boolean
End Class

Partial Public Class DialogForm3005
    Inherits System.Windows.Forms.Form
    Public m_b오류발생 As Boolean
End Class

Partial Public Class DialogForm3006
    Inherits System.Windows.Forms.Form
    Public m_b오류발생 As Boolean
End Class

Partial Public Class DialogForm3010
    Inherits System.Windows.Forms.Form
    Public m_b오류발생 As Boolean
    Public m_strCallerID As String
End Class

Partial Public Class DialogForm3070
    Inherits System.Windows.Forms.Form
    Public m_b오류발생 As Boolean
    Public m_dt시작일자 As Date
    Public m_dt종료일자 As Date
    Public m_strCallerID As String
    Public m_str거래처 As String
    Public m_str계정과목 As String
End Class

Partial Public Class DialogForm3160
    Inherits System.Windows.Forms.Form
    Public m_b오류발생 As Boolean
End Class

Partial Public Class DialogForm3310
    Inherits System.Windows.Forms.Form
    Public m_b오류발생 As Boolean
End Class

Partial Public Class DialogForm3320
    Inherits System.Windows.Forms.Form
    Public m_b오류발생 As Boolean
End Class

Partial Public Class DialogForm4200
    Inherits System.Windows.Forms.Form
    Public m_b오류발생 As Boolean
    Public m_dt시작일자 As Date
    Public m_dt종료일자 As Date
    Public m_strCallerID As String
End Class

Partial Public Class DialogForm4210
    Inherits System.Windows.Forms.Form
    Public m_b오류발생 As Boolean
    Public m_n창고번호 As Integer
    Public m_strCallerID As String
    Public m_str상품코드 As String
End Class

Partial Public Class DialogForm4230
    Inherits System.Windows.Forms.Form
    Public m_b오류발생 As Boolean
    Public m_dt시작일자 As Date
    Public m_dt종료일자 As Date
    Public m_strCallerID As String
End Class

Partial Public Class DialogForm4330
    Inherits System.Windows.Forms.Form
    Public m_b오류발생 As Boolean
    Public m_n창고번호 As Integer
    Public m_strCallerID As String
    Public m_str전표종류 As String
End Class

Partial Public Class DialogForm5330
    Inherits System.Windows.Forms.Form
    Public m_b오류발생 As Boolean
    Public m_strCallerID As String
End Class

Partial Public Class DialogForm5600
    Inherits System.Windows.Forms.Form
    Public m_b오류발생 As Boolean
    Public m_dt시작일자 As Date
    Public m_dt종료일자 As Date
    Public m_strCallerID As String
End Class

Partial Public Class DialogForm5620
    Inherits System.Windows.Forms.Form
    Public m_b오류발생 As Boolean
    Public m_dt시작일자 As Date
    Public m_dt종료일자 As Date
    Public m_strCallerID As String
End Class

Partial Public Class DialogForm5621
    Inherits System.Windows.Forms.Form
    Public m_b오류발생 As Boolean
    Public m_strCallerID As String
End Class

Partial Public Class DialogForm5622
    Inherits System.Windows.Forms.Form
    Public m_b오류발생 As Boolean
    Public m_strCallerID As String
End Class

Partial Public Class DialogForm5640
    Inherits System.Windows.Forms.Form
    Public m_b오류발생 As Boolean
    Public m_dt시작일자 As Date
    Public m_dt종료일자 As Date
    Public m_strCallerID As String
End Class

Partial Public Class DialogForm5700
    Inherits System.Windows.Forms.Form
    Public m_b오류발생 As Boolean
    Public m_dt시작일자 As Date
    Public m_dt종료일자 As Date
    Public m_strCallerID As String
    Public m_str거래처명 As String
    Public m_str거래처코드 As String
End Class

Partial Public Class DialogForm5710
    Inherits System.Windows.Forms.Form
    Public m_b오류발생 As Boolean
    Public m_dt시작일자 As Date
    Public m_dt종료일자 As Date
    Public m_strCallerID As String
    Public m_str거래처명 As String
    Public m_str거래처코드 As String
    Public m_str상품코드 As String
End Class

Partial Public Class DialogForm5720
    Inherits System.Windows.Forms.Form
    Public m_b오류발생 As Boolean
    Public m_dt시작일자 As Date
    Public m_dt종료일자 As Date
    Public m_strCallerID As String
    Public m_str거래처명 As String
    Public m_str거래처코드 As String
End Class

Partial Public Class DiscardForm
    Inherits System.Windows.Forms.Form
    Public WithEvents ed폐기사유 As New System.Windows.Forms.TextBox
    Public m_b진행 As Boolean
End Class

Partial Public Class ExcelImportForm
    Inherits System.Windows.Forms.Form
    Public m_bSelected As Boolean
    Public m_b기존자료갱신 As Boolean
    Public m_b부가세포함단가 As Boolean
    Public m_b운반비추가 As Boolean
    Public m_d운반비단가 As Decimal
    Public m_strCallerID As String
    Public m_strExcelFile As String
    Public m_strFilter As String
End Class

Partial Public Class frm2201
    Inherits System.Windows.Forms.Form
    Public m_strCallerID As String
    Public m_str거래처코드 As String
End Class

Partial Public Class frm3031
    Inherits System.Windows.Forms.Form
    Public m_strCallerID As String
    Public m_str카드구분 As String
    Public m_str카드번호 As String
End Class

Partial Public Class frm5801
    Inherits System.Windows.Forms.Form
    Public WithEvents dt시작일자 As New System.Windows.Forms.DateTimePicker
    Public WithEvents dt종료일자 As New System.Windows.Forms.DateTimePicker
    Public m_strCallerID As String
    Public m_str거래처명 As String
    Public m_str거래처코드 As String
    Public m_str상품코드 As String
End Class

Partial Public Class frm6490
    Inherits System.Windows.Forms.Form
End Class

Partial Public Class frm8080
    Inherits System.Windows.Forms.Form
    Public m_strCallerID As String
End Class

Partial Public Class GroupForm
    Inherits System.Windows.Forms.Form
    Public m_strCallerID As String
End Class

Partial Public Class ImportDialog
    Inherits System.Windows.Forms.Form
    Public m_bSelected As Boolean
    Public m_b기존자료갱신 As Boolean
    Public m_b기타할인금추가 As Boolean
    Public m_b매출일자사용 As Boolean
    Public m_b부가세포함단가 As Boolean
    Public m_b사용이머니추가 As Boolean
    Public m_b사용적립금추가 As Boolean
    Public m_b사용쿠폰추가 As Boolean
    Public m_b운반비추가 As Boolean
    Public m_dt매출일자 As Date
    Public m_d운반비단가 As Decimal
    Public m_strExcelFile As String
    Public m_strFilter As String
    Public m_str오픈마켓번호 As String
End Class

Partial Public Class ImportOptionsForm
    Inherits System.Windows.Forms.Form
    Public WithEvents dt시작일자 As New System.Windows.Forms.DateTimePicker
    Public WithEvents dt종료일자 As New System.Windows.Forms.DateTimePicker
    Public m_bSelected As Boolean
    Public m_b기존자료갱신 As Boolean
    Public m_b부가세포함단가 As Boolean
    Public m_b사용적립금추가 As Boolean
    Public m_b사용쿠폰추가 As Boolean
    Public m_b운반비추가 As Boolean
    Public m_b추가할인금추가 As Boolean
    Public m_d운반비단가 As Decimal
    Public m_str거래구분 As String
    Public WithEvents spread아이디 As New FarPoint.Win.Spread.FpSpread
End Class

Partial Public Class MallAccountInfoForm
    Inherits System.Windows.Forms.Form
    Public m_strCallerID As String
End Class

Partial Public Class MallBankAccountForm
    Inherits System.Windows.Forms.Form
    Public m_strCallerID As String
End Class

Partial Public Class MallCardInfoForm
    Inherits System.Windows.Forms.Form
    Public m_strCallerID As String
End Class

Partial Public Class MallCardInfoForm2
    Inherits System.Windows.Forms.Form
    Public m_strCallerID As String
End Class

Partial Public Class OpeningBalanceForm
    Inherits System.Windows.Forms.Form
    Public m_bModified As Boolean
    Public m_dlg6200 As BankAccountForm
    Public m_strCallerID As String
    Public m_str계좌번호 As String
End Class

Partial Public Class OpenMarketAccountForm
    Inherits System.Windows.Forms.Form
    Public m_strCallerID As String
End Class

Partial Public Class OpenMarketCardForm
    Inherits System.Windows.Forms.Form
    Public m_strCallerID As String
End Class

Partial Public Class ProductListForm6110
    Inherits System.Windows.Forms.Form
    Public m_bModified As Boolean
    Public m_strCallerID As String
End Class

Partial Public Class PurchaseOrderForm
    Inherits System.Windows.Forms.Form
    Public m_b오류발생 As Boolean
    Public m_strCallerID As String
End Class

Partial Public Class ReceiptForm
    Inherits System.Windows.Forms.Form
    Public Sub initMe(Optional ByVal a As Object = Nothing)
    End Sub
    Public m_b오류발생 As Boolean
    Public Sub setAS대장(Optional ByVal a As Object = Nothing)
    End Sub
End Class

Partial Public Class SettlementImportForm
    Inherits System.Windows.Forms.Form
    Public WithEvents dt시작일자 As New System.Windows.Forms.DateTimePicker
    Public WithEvents dt종료일자 As New System.Windows.Forms.DateTimePicker
    Public m_bSelected As Boolean
    Public m_b기존자료갱신 As Boolean
    Public WithEvents spread아이디 As New FarPoint.Win.Spread.FpSpread
End Class

Partial Public Class SubLedgerForm
    Inherits System.Windows.Forms.Form
End Class

Partial Public Class TransactionHistoryForm
    Inherits System.Windows.Forms.Form
    Public m_strCallerID As String
    Public m_str계좌번호 As String
End Class
