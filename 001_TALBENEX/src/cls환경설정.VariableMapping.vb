Option Strict Off
Option Explicit On

Partial Public Class cls환경설정

	''' <summary>
	''' Applies one stored setting, given as a name and its text, to the working environment. Most
	''' names write one member of 작업환경, while a few write Shared members of cls작업환경 or two related
	''' fields. The text is turned into the member's type by one of a few fixed patterns: copied as
	''' is, read as a default-true or default-false flag, read as a patch flag, or parsed as a
	''' number. Only the two date cases catch errors; any other failed conversion leaves the method
	''' as an exception.
	''' </summary>
	Public Sub get환경변수값(ByRef 작업환경 As cls작업환경, ByVal strName As String, ByVal strVal As String)
		' 작업환경 is never reassigned here; only its members are written. Each call changes only the
		' fields tied to its own name and leaves every other field as earlier calls set it. If the
		' same name arrives twice, the later value wins.
		With 작업환경
            ' Matching ignores the letter case of Latin text in the name, so "db종류" or
            ' "Sms_Server" still hit the uppercase labels below. Any name with no matching Case is
            ' dropped without error, and strName must not be Nothing.
            Select Case strName.ToUpper
                ' ToUpper follows the current culture. Under a culture with its own casing rules
                ' for the letter i, such as Turkish, a name stored in lowercase like
                ' "sms_caller_id" or "테이블명_buy_item" would not become these uppercase labels and
                ' would be ignored. Hangul has no case, so the Korean parts of every name must
                ' match exactly, spaces included.
                Case "DB종류"
                    ' The connection values are stored exactly as given, with no trimming and no
                    ' check for empty text, so a trailing space is kept in the stored value.
                    .DB종류 = strVal
                Case "DB서버"
                    .DB서버 = strVal
                Case "DB포트"
                    .DB포트 = strVal
                Case "DB명"
                    .DB명 = strVal
                ' If strVal is Nothing, the flag is already True when strVal.ToLower throws
                ' NullReferenceException, so the caller gets the exception and the flag stays
                ' True.
                Case "DB분리_상품마스터"
                    .DB분리여부_상품마스터 = True
                    ' This is a default-true flag: any text except "false" in any case, including
                    ' empty text, turns it on. Flags written with the opposite pattern turn on
                    ' only for "true", so a missing or garbled value has opposite effects on the
                    ' two kinds.
                    If strVal.ToLower = "false" Then .DB분리여부_상품마스터 = False
                Case "DB분리_상품분류"
                    .DB분리여부_상품분류 = True
                    If strVal.ToLower = "false" Then .DB분리여부_상품분류 = False
                Case "DB분리_거래처마스터"
                    .DB분리여부_거래처마스터 = True
                    If strVal.ToLower = "false" Then .DB분리여부_거래처마스터 = False
                ' An empty DB명_ value is stored as empty text. Nothing in this method falls back
                ' to the main DB명 when a per-master name is blank.
                Case "DB명_상품마스터"
                    .DB명_상품마스터 = strVal
                Case "DB명_상품분류"
                    .DB명_상품분류 = strVal
                Case "DB명_거래처마스터"
                    .DB명_거래처마스터 = strVal
                ' The owner and table names for the three separable masters are also plain text,
                ' copied without trimming.
                Case "DB소유자_상품마스터"
                    .DB소유자_상품마스터 = strVal
                Case "DB소유자_상품분류"
                    .DB소유자_상품분류 = strVal
                Case "DB소유자_거래처마스터"
                    .DB소유자_거래처마스터 = strVal
                Case "테이블명_상품마스터"
                    .테이블명_상품마스터 = strVal
                Case "테이블명_상품분류"
                    .테이블명_상품분류 = strVal
                Case "테이블명_거래처마스터"
                    .테이블명_거래처마스터 = strVal
                Case "필드_날짜구분문자"
                    .str날짜구분문자 = strVal
                    ' A backtick is stored as a single quote; any other character is kept as
                    ' given.
                    If strVal = "`" Then
                        .str날짜구분문자 = "'"
                    End If
                ' These names match but assign nothing. Saved operator and work-date values
                ' therefore never overwrite the working environment through this method.
                Case "작업자아이디", "작업자명", "작업자번호", "작업자보안레벨", "작업일자"

                Case "부가세계산여부_매입"
                    .b부가세계산여부_매입 = False
                    ' This is a default-false flag: only "true" in any case turns it on.
                    ' Surrounding spaces are not trimmed, so " true" leaves it False.
                    If strVal.ToLower = "true" Then .b부가세계산여부_매입 = True
                Case "부가세계산여부_매출"
                    ' The 매출 key writes b부가세계산여부, the field without a suffix, while the 매입 key
                    ' above writes its own suffixed field.
                    .b부가세계산여부 = False
                    If strVal.ToLower = "true" Then .b부가세계산여부 = True

                ' No scaling is applied here. Whatever number the checknull step yields is stored
                ' as is, so a rate written as 10 is not divided by 100 in this method.
                Case "부가세율"
                    .d부가세율 = CDbl(cls공통.checknull(strVal, "D"))
                Case "부가세포함여부_매입단가"
                    .b부가세포함매입단가 = False
                    If strVal.ToLower = "true" Then .b부가세포함매입단가 = True
                Case "부가세포함여부_매출단가"
                    .b부가세포함단가 = False
                    If strVal.ToLower = "true" Then .b부가세포함단가 = True
                ' CInt rounds a fractional result to the nearest integer, with halves going to the
                ' even neighbour, so 1.5 and 2.5 both become 2.
                Case "매입단가처리방법"
                    .n매입단가처리방법 = CInt(cls공통.checknull(strVal, "N"))
                ' No range check is made, so a negative or very large rate is stored exactly as
                ' parsed.
                Case "매입단가요율"
                    .d매입단가요율 = CDbl(cls공통.checknull(strVal, "D"))
                ' This is a default-false flag. Any text other than "true" in some case, such as
                ' "1" or "yes", stores False.
                Case "매입단가_변경가능여부"
                    .b매입단가_변경가능여부 = False
                    If strVal.ToLower = "true" Then .b매입단가_변경가능여부 = True
                ' nMethod exists only inside this Case block. The stored number is reduced to one
                ' Boolean, so distinct stored values such as 0 and 2 end up the same.
                Case "재고자산_평가방법"
                    Dim nMethod As Integer
                    nMethod = CInt(cls공통.checknull(strVal, "N"))
                    ' Only the value 1 turns off 이동평균단가. Every other number, including 0, turns it
                    ' on.
                    If nMethod = 1 Then
                        .b이동평균단가 = False
                    Else
                        .b이동평균단가 = True
                    End If
                ' This is a default-true flag, so a blank value keeps single-item batch handling
                ' on.
                Case "매입일괄처리_단일품목사용여부"
                    .b매입일괄처리_단일품목사용여부 = True
                    If strVal.ToLower = "false" Then .b매입일괄처리_단일품목사용여부 = False
                Case "일반거래처코드"
                    ' This and the other assignments qualified by the class name cls작업환경 write
                    ' Shared members, not the 작업환경 instance passed in. The value is therefore seen
                    ' by every instance, whichever object the caller passed.
                    cls작업환경.일반거래처코드 = strVal

                Case "일반거래처명"
                    cls작업환경.일반거래처명 = strVal

                Case "재고조정거래처코드"
                    cls작업환경.재고조정거래처코드 = strVal

                Case "재고조정거래처명"
                    cls작업환경.재고조정거래처명 = strVal
                ' This is a default-false flag compared without trimming, so "True" turns it on
                ' but "True " does not.
                Case "한글IME"
                    .b한글IME = False
                    If strVal.ToLower = "true" Then .b한글IME = True

                Case "출력문서폴더"
                    ' The path is trimmed and each doubled backslash is collapsed to one, so
                    ' "C:\\docs\\out" is stored as "C:\docs\out". Replace makes a single pass, so
                    ' four backslashes in a row become two.
                    cls작업환경.출력문서폴더 = Trim(strVal).Replace("\\", "\")

                ' The single-account and single-card flags below are both default-false. Only
                ' "true" in some case sets them.
                Case "단일계좌사용"
                    .b단일계좌사용 = False
                    If strVal.ToLower = "true" Then .b단일계좌사용 = True

                Case "단일카드사용"
                    .b단일카드사용 = False
                    If strVal.ToLower = "true" Then .b단일카드사용 = True

                ' Text such as "1" or "yes" reads as False here, because only "true" in some case
                ' turns the flag on.
                Case "처음실행여부"
                    .b처음실행여부 = False
                    If strVal.ToLower = "true" Then .b처음실행여부 = True

                Case "기초자료입력완료"
                    .b기초자료입력완료 = False
                    If strVal.ToLower = "true" Then .b기초자료입력완료 = True

                ' The company fields are written onto the object held in .회사정보, which must already
                ' exist when any of these names arrives. Each value is copied as given, with no
                ' format check.
                Case "사업자번호"
                    .회사정보.사업자번호 = strVal

                Case "상호"
                    .회사정보.상호 = strVal

                Case "대표자"
                    .회사정보.대표자 = strVal

                Case "우편번호"
                    .회사정보.우편번호 = strVal

                Case "주소"
                    .회사정보.주소 = strVal

                Case "전화"
                    .회사정보.전화 = strVal

                Case "긴급전화"
                    .회사정보.긴급전화 = strVal

                Case "팩스"
                    .회사정보.팩스 = strVal

                Case "업태"
                    .회사정보.업태 = strVal

                Case "업종"
                    .회사정보.업종 = strVal

                Case "주요품목"
                    .회사정보.주요품목 = strVal

                Case "홈페이지"
                    .회사정보.홈페이지 = strVal

                Case "전자우편"
                    .회사정보.전자우편 = strVal

                Case "비고"
                    .회사정보.비고 = strVal

                Case "담당부서명"
                    .회사정보.담당부서명 = strVal

                Case "담당자명"
                    .회사정보.담당자명 = strVal

                Case "담당자전화번호"
                    .회사정보.담당자전화번호 = strVal

                Case "담당자이메일"
                    .회사정보.담당자이메일 = strVal

                ' VB identifiers ignore case, so .DB명_buy is the same member as .DB명_BUY. Only the
                ' case label has to be uppercase, because it is compared with the uppercased name.
                Case "DB명_BUY"
                    .DB명_buy = strVal

                Case "DB소유자_BUY"
                    .DB소유자_buy = strVal

                Case "테이블명_BUY"
                    .테이블명_buy = strVal

                Case "테이블명_BUY_ITEM"
                    .테이블명_buy_item = strVal

                Case "DB명_SALE"
                    .DB명_sale = strVal

                Case "DB소유자_SALE"
                    .DB소유자_sale = strVal

                Case "테이블명_SALE"
                    .테이블명_sale = strVal

                Case "테이블명_SALE_ITEM"
                    .테이블명_sale_item = strVal

                ' The contact address is stored as given, with no format check.
                Case "고객담당자_전자우편"
                    .고객담당자_전자우편 = strVal

                ' An empty printer name is stored as empty text. This method does not choose a
                ' fallback printer.
                Case "견적서_프린터명"
                    .견적서_프린터명 = strVal
                ' Margins go through checknull with code D before CDbl. No unit conversion is made
                ' here, so the stored number is used in whatever unit it was saved in.
                Case "견적서_양식지여백_왼쪽"
                    .견적서_여백_왼쪽 = CDbl(cls공통.checknull(strVal, "D"))
                Case "견적서_양식지여백_위쪽"
                    .견적서_여백_위쪽 = CDbl(cls공통.checknull(strVal, "D"))
                Case "견적서_글꼴이름"
                    .견적서_글꼴이름 = strVal
                ' These quote font sizes have no zero fallback, unlike 거래명세서_수량글꼴크기 further down,
                ' so a stored 0 stays 0.
                Case "견적서_글꼴크기"
                    .견적서_글꼴크기 = CDbl(cls공통.checknull(strVal, "D"))
                Case "견적서_수량글꼴크기"
                    .견적서_수량글꼴크기 = CDbl(cls공통.checknull(strVal, "D"))
                Case "견적서_출력일시_표시여부"
                    .견적서_b출력일시_표시여부 = False
                    ' The value passes through checknull with code S before ToLower. Unlike the
                    ' plain strVal.ToLower cases, this one does not call ToLower on strVal itself.
                    If cls공통.checknull(strVal, "S").ToLower = "true" Then .견적서_b출력일시_표시여부 = True

                ' The quote text fields up to the bank account line are copied as given, including
                ' empty text and surrounding spaces.
                Case "견적서_거래처명_님"
                    .견적서_거래처명_님 = strVal

                Case "견적서_유효기간"
                    .견적서_유효기간 = strVal

                Case "견적서_결제조건"
                    .견적서_결제조건 = strVal

                Case "견적서_하단좌측내용"
                    .견적서_하단좌측내용 = strVal

                Case "견적서_하단중앙내용"
                    .견적서_하단중앙내용 = strVal

                Case "견적서_하단은행계좌"
                    .견적서_하단은행계좌 = strVal

                Case "견적서_수량단위표시여부"
                    .견적서_b수량단위표시여부 = False
                    If cls공통.checknull(strVal, "S").ToLower = "true" Then .견적서_b수량단위표시여부 = True

                Case "견적서_수량합계표시여부"
                    .견적서_b수량합계표시여부 = False
                    If cls공통.checknull(strVal, "S").ToLower = "true" Then .견적서_b수량합계표시여부 = True

                ' The logo position and size are stored independently. Nothing here checks that
                ' width or height is positive.
                Case "견적서_로고_시작위치_왼쪽"
                    .견적서_로고_시작위치_왼쪽 = CDbl(cls공통.checknull(strVal, "D"))
                Case "견적서_로고_시작위치_위쪽"
                    .견적서_로고_시작위치_위쪽 = CDbl(cls공통.checknull(strVal, "D"))
                Case "견적서_로고_크기_가로"
                    .견적서_로고_크기_가로 = CDbl(cls공통.checknull(strVal, "D"))
                Case "견적서_로고_크기_세로"
                    .견적서_로고_크기_세로 = CDbl(cls공통.checknull(strVal, "D"))

                ' The three item-column settings for quotes are plain text, kept exactly as given.
                Case "견적서_상품항목1"
                    .견적서_상품항목1 = strVal
                Case "견적서_상품항목2"
                    .견적서_상품항목2 = strVal
                Case "견적서_상품항목3"
                    .견적서_상품항목3 = strVal
                Case "견적서_견적일자_표시여부"
                    ' CBool accepts "True" or "False" in any case, and numeric text where nonzero
                    ' means True. Any other text, including empty text, raises
                    ' InvalidCastException out of this method.
                    .견적서_견적일자_b표시여부 = CBool(strVal)

                ' The statement header and footer texts are copied as given, with no trimming.
                Case "거래명세서_상단_주석"
                    .거래명세서_상단_주석 = strVal
                Case "거래명세서_하단_전달사항"
                    .거래명세서_하단_전달사항 = strVal
                Case "거래명세서_하단_주석1"
                    .거래명세서_하단_주석1 = strVal
                Case "거래명세서_하단_주석2"
                    .거래명세서_하단_주석2 = strVal
                ' The two statement printer names are separate fields. An empty second name stays
                ' empty and is not filled from the first.
                Case "거래명세서_프린터명"
                    .거래명세서_프린터명 = strVal
                Case "거래명세서_프린터명2"
                    .거래명세서_프린터명2 = strVal
                Case "거래명세서_상품항목1"
                    .거래명세서_상품항목1 = strVal
                Case "거래명세서_상품항목2"
                    .거래명세서_상품항목2 = strVal
                Case "거래명세서_상품항목3"
                    .거래명세서_상품항목3 = strVal
                Case "거래명세서_여백_왼쪽"
                    ' The value is parsed with CDbl and no checknull step. Empty or non-numeric
                    ' text raises InvalidCastException to the caller, and the same applies to the
                    ' other bare CDbl(strVal) cases.
                    .거래명세서_여백_왼쪽 = CDbl(strVal)
                Case "거래명세서_여백_위쪽"
                    .거래명세서_여백_위쪽 = CDbl(strVal)
                Case "거래명세서_외상잔액표시여부"
                    .거래명세서_b외상잔액표시여부 = False
                    ' The value is trimmed before the comparison, so " true " is accepted here.
                    ' Most other flags compare the untrimmed text.
                    If Trim(strVal).ToLower = "true" Then .거래명세서_b외상잔액표시여부 = True
                ' This is a default-true flag, so a blank or garbled value keeps return-slip
                ' printing on.
                Case "거래명세서_환출전표출력여부"
                    .거래명세서_b환출전표출력여부 = True
                    If strVal.ToLower = "false" Then .거래명세서_b환출전표출력여부 = False
                ' This is a default-false flag: only "true" in some case turns the preview on.
                Case "거래명세서_미리보기여부"
                    .거래명세서_b미리보기여부 = False
                    If strVal.ToLower = "true" Then .거래명세서_b미리보기여부 = True
                Case "거래명세서_외상잔액종류"
                    .거래명세서_외상잔액종류 = strVal
                ' The form-type text is stored as given. No list of allowed values is checked
                ' here.
                Case "거래명세서_출력양식종류"
                    .거래명세서_출력양식종류 = strVal
                ' CDbl on a String reads the number with the current culture's decimal separator.
                ' Under a culture that uses a comma, "1.5" is not read as one and a half.
                Case "거래명세서_양식지여백_왼쪽"
                    .거래명세서_양식지여백_왼쪽 = CDbl(strVal)
                Case "거래명세서_양식지여백_위쪽"
                    .거래명세서_양식지여백_위쪽 = CDbl(strVal)
                ' The seal flag for statements is default-true, while the seal flag for tax
                ' invoices below is default-false. A missing or garbled value therefore prints the
                ' seal on one form and not on the other.
                Case "거래명세서_인감도장출력여부"
                    .거래명세서_b인감도장출력여부 = True
                    If strVal.ToLower = "false" Then .거래명세서_b인감도장출력여부 = False
                Case "거래명세서_공급받는자용"
                    .거래명세서_공급받는자용 = strVal
                Case "거래명세서_수량단위표시여부"
                    .거래명세서_b수량단위표시여부 = False
                    If strVal.ToLower = "true" Then .거래명세서_b수량단위표시여부 = True
                Case "거래명세서_수량합계표시여부"
                    .거래명세서_b수량합계표시여부 = False
                    If strVal.ToLower = "true" Then .거래명세서_b수량합계표시여부 = True
                Case "거래명세서_카드매출표시여부"
                    .거래명세서_b카드매출표시여부 = False
                    If strVal.ToLower = "true" Then .거래명세서_b카드매출표시여부 = True
                ' The four recipient lines are plain text, each stored as given.
                Case "거래명세서_공급받는자_1행"
                    .거래명세서_공급받는자_1행 = strVal
                Case "거래명세서_공급받는자_2행"
                    .거래명세서_공급받는자_2행 = strVal
                Case "거래명세서_공급받는자_3행"
                    .거래명세서_공급받는자_3행 = strVal
                Case "거래명세서_공급받는자_4행"
                    .거래명세서_공급받는자_4행 = strVal
                Case "거래명세서_거래처명_님"
                    .거래명세서_거래처명_님 = strVal
                Case "거래명세서_양식지레이블_출력여부"
                    .거래명세서_b양식지레이블_출력여부 = False
                    If strVal.ToLower = "true" Then .거래명세서_b양식지레이블_출력여부 = True
                ' This flag and the tax-split flag below are default-true, so any value other than
                ' "false" in some case keeps them on.
                Case "거래명세서_공급자상호_출력여부"
                    .거래명세서_b공급자상호_출력여부 = True
                    If strVal.ToLower = "false" Then .거래명세서_b공급자상호_출력여부 = False
                Case "거래명세서_세액분리표시여부"
                    .거래명세서_b세액분리표시여부 = True
                    If strVal.ToLower = "false" Then .거래명세서_b세액분리표시여부 = False
                Case "거래명세서_글꼴이름"
                    .거래명세서_글꼴이름 = strVal
                ' This size uses bare CDbl, while the quantity size next uses checknull and a zero
                ' fallback. Only the quantity size is protected from being stored as 0.
                Case "거래명세서_글꼴크기"
                    .거래명세서_글꼴크기 = CDbl(strVal)
                Case "거래명세서_수량글꼴크기"
                    .거래명세서_수량글꼴크기 = CDbl(cls공통.checknull(strVal, "D"))
                    ' A parsed size of 0 is replaced by 2.5, so this font size can never be set to
                    ' zero.
                    If .거래명세서_수량글꼴크기 = 0 Then .거래명세서_수량글꼴크기 = 2.5
                ' From here through the stock-quantity flag, each statement display flag is
                ' default-true. Only "false" in some case turns one off.
                Case "거래명세서_조립부품_출력여부"
                    .거래명세서_b조립부품_출력여부 = True
                    If strVal.ToLower = "false" Then .거래명세서_b조립부품_출력여부 = False
                Case "거래명세서_공급자용_출력여부"
                    .거래명세서_b공급자용_출력여부 = True
                    If strVal.ToLower = "false" Then .거래명세서_b공급자용_출력여부 = False
                Case "거래명세서_운반비항목_출력여부"
                    .거래명세서_b운반비항목_출력여부 = True
                    If strVal.ToLower = "false" Then .거래명세서_b운반비항목_출력여부 = False
                Case "거래명세서_전표번호표시여부"
                    .거래명세서_b전표번호표시여부 = True
                    If strVal.ToLower = "false" Then .거래명세서_b전표번호표시여부 = False
                Case "거래명세서_출력일시_표시여부"
                    .거래명세서_b출력일시_표시여부 = True
                    If strVal.ToLower = "false" Then .거래명세서_b출력일시_표시여부 = False
                Case "거래명세서_결제일자_표시여부"
                    .거래명세서_b결제일자_표시여부 = True
                    If strVal.ToLower = "false" Then .거래명세서_b결제일자_표시여부 = False
                Case "거래명세서_재고수량_표시여부"
                    .거래명세서_b재고수량_표시여부 = True
                    If strVal.ToLower = "false" Then .거래명세서_b재고수량_표시여부 = False
                ' Unlike the display flags above, the e-mail flag is default-false: only "true" in
                ' some case enables it.
                Case "거래명세서_이메일전송여부"
                    .거래명세서_b이메일전송여부 = False
                    If strVal.ToLower = "true" Then .거래명세서_b이메일전송여부 = True
                ' The tax-invoice printer name is copied as given, and an empty name stays empty.
                Case "세금계산서_프린터명"
                    .세금계산서_프린터명 = strVal
                Case "세금계산서_여백_왼쪽"
                    .세금계산서_여백_왼쪽 = CDbl(cls공통.checknull(strVal, "D"))
                Case "세금계산서_여백_위쪽"
                    .세금계산서_여백_위쪽 = CDbl(cls공통.checknull(strVal, "D"))
                Case "세금계산서_기본품목명"
                    .세금계산서_기본품목명 = strVal
                Case "세금계산서_인감도장출력여부"
                    .세금계산서_b인감도장출력여부 = False
                    If strVal.ToLower = "true" Then .세금계산서_b인감도장출력여부 = True
                ' This is a default-true flag, so payment details stay shown unless the text is
                ' "false" in some case.
                Case "세금계산서_결제내역_표시여부"
                    .세금계산서_결제내역_표시여부 = True
                    If strVal.ToLower = "false" Then .세금계산서_결제내역_표시여부 = False
                ' These tax-invoice font sizes have no zero fallback, so a stored 0 is kept.
                Case "세금계산서_품목_글꼴크기"
                    .세금계산서_품목_글꼴크기 = CDbl(cls공통.checknull(strVal, "D"))
                Case "세금계산서_단가_글꼴크기"
                    .세금계산서_단가_글꼴크기 = CDbl(cls공통.checknull(strVal, "D"))
                ' The name 전자세금계산서_사용여부 writes the member 세금계산서_bEB사용여부. The flag is default-true,
                ' so a blank value leaves it on.
                Case "전자세금계산서_사용여부"
                    .세금계산서_bEB사용여부 = True
                    If strVal.ToLower = "false" Then .세금계산서_bEB사용여부 = False

                ' The service-type text is stored as given. No list of allowed values is checked
                ' here.
                Case "전자세금계산서_서비스업체종류"
                    .전자세금계산서_서비스업체종류 = strVal
                Case "트러스빌_서버IP"
                    .트러스빌_서버IP = strVal
                    ' Only an exactly empty value falls back to the fixed default host; text made
                    ' only of spaces is kept as given.
                    If .트러스빌_서버IP = "" Then .트러스빌_서버IP = "www.trustbill.or.kr"

                Case "트러스빌_서버_전송_포트"
                    .트러스빌_서버_전송_PORT = CInt(cls공통.checknull(strVal, "N"))
                    ' A port of 0 falls back to 6333, and on the receive side below to 5500. No
                    ' other range check is made, so negative values are kept.
                    If .트러스빌_서버_전송_PORT = 0 Then .트러스빌_서버_전송_PORT = 6333
                Case "트러스빌_서버_수신_포트"
                    .트러스빌_서버_수신_PORT = CInt(cls공통.checknull(strVal, "N"))
                    If .트러스빌_서버_수신_PORT = 0 Then .트러스빌_서버_수신_PORT = 5500
                ' The 아이디 name fills 트러스빌_UserID and the 암호 name fills 트러스빌_UserPassword. Both are
                ' copied untrimmed and without any fallback.
                Case "트러스빌_아이디"
                    .트러스빌_UserID = strVal
                Case "트러스빌_암호"
                    .트러스빌_UserPassword = strVal
                ' The value is trimmed before the test, like the statement balance flag, so " TRUE
                ' " turns the preview on.
                Case "접수증AS_미리보기여부"
                    .AS접수증_b미리보기여부 = False
                    If Trim(strVal).ToLower = "true" Then .AS접수증_b미리보기여부 = True
                ' The receipt margins use checknull with code D and have no zero fallback.
                Case "접수증AS_여백_왼쪽"
                    .AS접수증_여백_왼쪽 = CDbl(cls공통.checknull(strVal, "D"))
                Case "접수증AS_여백_위쪽"
                    .AS접수증_여백_위쪽 = CDbl(cls공통.checknull(strVal, "D"))
                Case "접수증AS_프린터명"
                    .AS접수증_프린터명 = strVal

                Case "접수증AS_하단_주석1"
                    .AS접수증_하단_주석1 = strVal
                Case "접수증AS_하단_주석2"
                    .AS접수증_하단_주석2 = strVal

                ' The three 용도 and three 제목 labels are plain text, each copied as given.
                Case "접수증AS_용도_왼쪽"
                    .AS접수증_용도_왼쪽 = strVal
                Case "접수증AS_용도_오른쪽위"
                    .AS접수증_용도_오른쪽위 = strVal
                Case "접수증AS_용도_오른쪽아래"
                    .AS접수증_용도_오른쪽아래 = strVal
                Case "접수증AS_제목_왼쪽"
                    .AS접수증_제목_왼쪽 = strVal
                Case "접수증AS_제목_오른쪽위"
                    .AS접수증_제목_오른쪽위 = strVal
                Case "접수증AS_제목_오른쪽아래"
                    .AS접수증_제목_오른쪽아래 = strVal
                ' 인증키 is copied as given. No length or format check is made in this method.
                Case "인증키"
                    .인증키 = strVal
                Case "일반보고서_프린터명"
                    .일반보고서_프린터명 = strVal
                ' The report margins and data font size use checknull with code D and are stored
                ' with no range check.
                Case "일반보고서_여백_왼쪽"
                    .일반보고서_여백_왼쪽 = CDbl(cls공통.checknull(strVal, "D"))
                Case "일반보고서_여백_위쪽"
                    .일반보고서_여백_위쪽 = CDbl(cls공통.checknull(strVal, "D"))
                Case "일반보고서_자료글꼴_크기"
                    .일반보고서_자료글꼴_크기 = CDbl(cls공통.checknull(strVal, "D"))
                Case "일반보고서_자료글꼴_이름"
                    .일반보고서_자료글꼴_이름 = strVal
                Case "거래처_최근단가사용"
                    .b거래처_최근단가사용 = True
                    ' The value is trimmed and tested against "false", so a blank value keeps this
                    ' flag True.
                    If Trim(strVal).ToLower = "false" Then .b거래처_최근단가사용 = False
                ' This is a trimmed, default-false flag: " true " turns it on, and a blank value
                ' leaves it off.
                Case "거래처_여신한도적용여부"
                    .b거래처_여신한도적용여부 = False
                    If Trim(strVal).ToLower = "true" Then .b거래처_여신한도적용여부 = True
                ' This is a trimmed, default-true flag, so " FALSE " turns it off because both
                ' Trim and ToLower apply.
                Case "거래처_여신한도0_사용여부"
                    .b거래처_여신한도0_사용여부 = True
                    If Trim(strVal).ToLower = "false" Then .b거래처_여신한도0_사용여부 = False
                ' The same trimmed default-true rule holds here: only "false", after trimming and
                ' in some case, clears the flag.
                Case "거래처_신규추가시_항목초기화여부"
                    .b거래처_신규추가시_항목초기화여부 = True
                    If Trim(strVal).ToLower = "false" Then .b거래처_신규추가시_항목초기화여부 = False
                Case "자체거래_거래처코드"
                    ' Like the other 자체 names, this is a Shared member set through the class name,
                    ' after checknull with code S.
                    cls작업환경.자체거래_거래처코드 = cls공통.checknull(strVal, "S")
                Case "자체거래_거래처명"
                    cls작업환경.자체거래_거래처명 = cls공통.checknull(strVal, "S")
                Case "자체소모_거래처코드"
                    cls작업환경.자체소모_거래처코드 = cls공통.checknull(strVal, "S")
                Case "자체소모_거래처명"
                    cls작업환경.자체소모_거래처명 = cls공통.checknull(strVal, "S")
                Case "백업저장폴더"
                    ' The value is trimmed and collapsed like 출력문서폴더, so "D:\\backup" becomes
                    ' "D:\backup".
                    cls작업환경.백업저장폴더 = Trim(cls공통.checknull(strVal, "S")).Replace("\\", "\")
                ' This is a default-true flag, so a blank value keeps the automatic backup on.
                Case "백업자동실행여부"
                    .b백업자동실행여부 = True
                    If strVal.ToLower = "false" Then .b백업자동실행여부 = False
                ' The ID is copied as given, with no trimming or check that it names an existing
                ' user.
                Case "백업자동실행자ID"
                    .백업자동실행자ID = strVal
                ' The day-close and real-time costing flags are both default-true. Only "false" in
                ' some case turns either one off.
                Case "일마감자동실행여부"
                    .b일마감자동실행여부 = True
                    If strVal.ToLower = "false" Then .b일마감자동실행여부 = False
                Case "원가계산실시간처리여부"
                    .b원가계산실시간처리여부 = True
                    If strVal.ToLower = "false" Then .b원가계산실시간처리여부 = False
                ' The sort key is stored as text. No list of allowed values is checked here.
                Case "상품분류정렬기준"
                    .상품분류정렬기준 = strVal
                ' This is a default-false flag: only "true" in some case shows current stock on
                ' the item picker.
                Case "상품선택화면_현재고표시여부"
                    .b상품선택화면_현재고표시여부 = False
                    If strVal.ToLower = "true" Then .b상품선택화면_현재고표시여부 = True
                Case "상품선택화면_자료최대개수"
                    ' The value is stored as given with no lower or upper bound, so 0 and negative
                    ' counts reach callers unchanged.
                    .상품선택화면_자료최대개수 = CInt(cls공통.checknull(strVal, "N"))
                ' Each plugin key is copied as given, and an empty key is stored as empty text.
                Case "플러그인_G마켓인증키"
                    .플러그인_G마켓인증키 = strVal
                Case "플러그인_다나와인증키"
                    .플러그인_다나와인증키 = strVal
                Case "플러그인_에누리인증키"
                    .플러그인_에누리인증키 = strVal
                ' The name 플러그인_독립몰연동인증키 fills the member 플러그인_독립몰인증키, whose name lacks 연동.
                Case "플러그인_독립몰연동인증키"
                    .플러그인_독립몰인증키 = strVal
                Case "플러그인_디어몰인증키"
                    .플러그인_디어몰인증키 = strVal
                Case "플러그인_AS관리인증키"
                    .플러그인_AS관리인증키 = strVal
                ' The seal size uses bare CDbl, so empty or non-numeric text raises
                ' InvalidCastException rather than falling back to a size.
                Case "인감도장_크기_가로"
                    .인감도장_크기_가로 = CDbl(strVal)
                Case "인감도장_크기_세로"
                    .인감도장_크기_세로 = CDbl(strVal)
                ' This freight flag is default-false, while the similar freight flag for the next
                ' sales channel is default-true. The same blank value therefore adds freight on
                ' one channel and not on the other.
                Case "다나와매출관리_운반비추가여부"
                    .다나와매출관리_b운반비추가여부 = False
                    If strVal.ToLower = "true" Then .다나와매출관리_b운반비추가여부 = True
                Case "다나와매출관리_승인처리방법"
                    Dim sTemp As String
                    sTemp = strVal
                    ' Only the exact text "전표에직접등록" selects method 2. Every other value, including
                    ' empty text or added spaces, selects method 1.
                    If sTemp = "전표에직접등록" Then
                        .다나와매출관리_승인처리방법 = 2
                    Else
                        .다나와매출관리_승인처리방법 = 1
                    End If
                Case "디어몰매출관리_운반비추가여부"
                    .디어몰매출관리_b운반비추가여부 = True
                    If strVal.ToLower = "false" Then .디어몰매출관리_b운반비추가여부 = False
                Case "디어몰매출관리_승인처리방법"
                    Dim sTemp1 As String
                    sTemp1 = strVal
                    ' The same rule applies here as for the 다나와 case above: only the exact text
                    ' gives 2, anything else gives 1.
                    If sTemp1 = "전표에직접등록" Then
                        .디어몰매출관리_승인처리방법 = 2
                    Else
                        .디어몰매출관리_승인처리방법 = 1
                    End If
                ' This uses the same exact-text rule as the two cases above, but compares strVal
                ' directly without a temporary.
                Case "오픈마켓매출관리_승인처리방법"
                    If strVal = "전표에직접등록" Then
                        .오픈마켓매출관리_승인처리방법 = 2
                    Else
                        .오픈마켓매출관리_승인처리방법 = 1
                    End If
                Case "허브메카정산관리_승인처리방법"
                    If strVal = "전표에직접등록" Then
                        .허브메카정산관리_승인처리방법 = 2
                    Else
                        .허브메카정산관리_승인처리방법 = 1
                    End If
                ' The product name, version and number are copied as given.
                Case "제품명"
                    .제품명 = strVal
                Case "제품버전"
                    .제품버전 = strVal
                Case "제품번호"
                    .제품번호 = strVal
                Case "제품업데이트서버"
                    ' Whatever text is stored, the server is always replaced with the fixed host
                    ' before it is kept. Editing this setting has no effect.
                    If strVal <> "update.salesapp.example" Then strVal = "update.salesapp.example"

                    .제품업데이트서버 = strVal
                ' The service mail address is stored as given, with no format check.
                Case "제품AS메일"
                    .제품AS메일 = strVal
                ' This is a default-true flag, so the balance after offset is shown unless the
                ' text is "false" in some case.
                Case "거래처외상잔액_상계후잔액표시여부"
                    .거래처외상잔액_b상계후잔액표시여부 = True
                    If strVal.ToLower = "false" Then .거래처외상잔액_b상계후잔액표시여부 = False
                ' This is a default-false flag: only "true" in some case enables the viewer.
                Case "장돌뷰어_사용여부"
                    .b장돌뷰어_사용여부 = False
                    If strVal.ToLower = "true" Then .b장돌뷰어_사용여부 = True
                ' Both profit flags for zero prices are default-true, so blank values keep profit
                ' calculated for lines with a zero purchase or sales price.
                Case "매출손익계산여부_매입단가0"
                    .b매출손익계산여부_매입단가0 = True
                    If strVal.ToLower = "false" Then .b매출손익계산여부_매입단가0 = False
                Case "매출손익계산여부_매출단가0"
                    .b매출손익계산여부_매출단가0 = True
                    If strVal.ToLower = "false" Then .b매출손익계산여부_매출단가0 = False
                ' This is a default-false flag: only "true" in some case makes the closing report
                ' use the stock ledger.
                Case "결산보고서_재고자산_재고장사용여부"
                    .b결산보고서_재고자산_재고장사용여부 = False
                    If strVal.ToLower = "true" Then .b결산보고서_재고자산_재고장사용여부 = True
                ' The order-label flag is default-true, while the product-label flag further down
                ' is default-false.
                Case "발주서_라벨출력여부"
                    .발주서_b라벨출력여부 = True
                    If strVal.ToLower = "false" Then .발주서_b라벨출력여부 = False
                Case "발주서_라벨프린터명"
                    .발주서_라벨프린터명 = strVal
                ' The label margins, size and resolution all use bare CDbl. Each one throws
                ' InvalidCastException on empty or non-numeric text, and the resolution is kept as
                ' a Double, not rounded.
                Case "발주서_라벨여백_왼쪽"
                    .발주서_라벨여백_왼쪽 = CDbl(strVal)
                Case "발주서_라벨여백_위쪽"
                    .발주서_라벨여백_위쪽 = CDbl(strVal)
                Case "발주서_라벨크기_가로"
                    .발주서_라벨크기_가로 = CDbl(strVal)
                Case "발주서_라벨크기_세로"
                    .발주서_라벨크기_세로 = CDbl(strVal)
                Case "발주서_라벨프린터_해상도"
                    .발주서_라벨프린터_해상도 = CDbl(strVal)
                Case "발주서_라벨출력여부_상품부착용"
                    .발주서_b라벨출력여부_상품부착용 = False
                    If strVal.ToLower = "true" Then .발주서_b라벨출력여부_상품부착용 = True
                ' This is a default-true flag, so the board stays enabled unless the text is
                ' "false" in some case.
                Case "사내게시판_사용여부"
                    .b사내게시판_사용여부 = True
                    If strVal.ToLower = "false" Then .b사내게시판_사용여부 = False
                ' The search-day count is stored with no bound, so 0 or a negative count is kept
                ' as parsed.
                Case "사내게시판_검색일수"
                    .사내게시판_검색일수 = CInt(cls공통.checknull(strVal, "N"))
                Case "사내게시판_첫화면표시"
                    .b사내게시판_첫화면표시 = False
                    If strVal.ToLower = "true" Then .b사내게시판_첫화면표시 = True
                ' This is a default-false flag: only "true" in some case opens the window
                ' maximised.
                Case "창최대화"
                    .b창최대화 = False
                    If strVal.ToLower = "true" Then .b창최대화 = True
                ' The log retention count has no lower or upper bound in this method, so 0 or a
                ' negative count is kept as parsed.
                Case "로그내용_보관일수"
                    .로그내용_보관일수 = CInt(cls공통.checknull(strVal, "N"))
                ' This is a default-true flag, so the price-picker screen stays enabled for a
                ' blank value.
                Case "매출단가선택화면_사용여부"
                    .b매출단가선택화면_사용여부 = True
                    If strVal.ToLower = "false" Then .b매출단가선택화면_사용여부 = False
                ' 패치_ID is plain text, not a flag, so the "1" rule below does not apply to it.
                Case "패치_ID"
                    .패치_ID = strVal
                Case "패치_상품일자별매입가격"
                    .패치_상품일자별매입가격 = False
                    ' Patch flags are set only by the exact text "1". Values such as "true", " 1"
                    ' or "01" leave the flag False.
                    If strVal = "1" Then .패치_상품일자별매입가격 = True
                Case "패치_거래처여신한도"
                    .패치_거래처여신한도 = False
                    If strVal = "1" Then .패치_거래처여신한도 = True
                Case "패치_사내게시판"
                    .패치_사내게시판 = False
                    If strVal = "1" Then .패치_사내게시판 = True
                Case "패치_전표"
                    .패치_전표 = False
                    If strVal = "1" Then .패치_전표 = True
                ' 패치_SALEBUY2 and 패치_SALEBUY are separate labels. Each Case compares the whole
                ' uppercased name, so one never matches the other.
                Case "패치_SALEBUY2"
                    .패치_SALEBUY2 = False
                    If strVal = "1" Then .패치_SALEBUY2 = True
                Case "패치_품목매출가격"
                    .패치_품목매출가격 = False
                    If strVal = "1" Then .패치_품목매출가격 = True
                Case "패치_SALEBUY"
                    .패치_SALEBUY = False
                    If strVal = "1" Then .패치_SALEBUY = True
                Case "패치_상품분류_필드정보"
                    .패치_상품분류_필드정보 = False
                    If strVal = "1" Then .패치_상품분류_필드정보 = True
                Case "패치_조립품정보"
                    .패치_조립품정보 = False
                    If strVal = "1" Then .패치_조립품정보 = True
                Case "패치_조립품구성"
                    .패치_조립품구성 = False
                    If strVal = "1" Then .패치_조립품구성 = True
                Case "패치_조립품정보_부품수량"
                    .패치_조립품정보_부품수량 = False
                    If strVal = "1" Then .패치_조립품정보_부품수량 = True
                Case "패치_계정과목_잡손실"
                    .패치_계정과목_잡손실 = False
                    If strVal = "1" Then .패치_계정과목_잡손실 = True
                Case "패치_은행추가"
                    .패치_은행추가 = False
                    If strVal = "1" Then .패치_은행추가 = True

                Case "패치_필드타입변경_단가금액"
                    .패치_필드타입변경_단가금액 = False
                    If strVal = "1" Then .패치_필드타입변경_단가금액 = True
                Case "패치_필드타입변경_수량"
                    .패치_필드타입변경_수량 = False
                    If strVal = "1" Then .패치_필드타입변경_수량 = True

                Case "패치_고객담당자"
                    .패치_고객담당자 = False
                    If strVal = "1" Then .패치_고객담당자 = True

                Case "패치_디어몰테이블2"
                    .패치_디어몰테이블2 = False
                    If strVal = "1" Then .패치_디어몰테이블2 = True
                Case "패치_AS관리대장"
                    .패치_AS관리대장 = False
                    If strVal = "1" Then .패치_AS관리대장 = True
                Case "패치_상품마스터_필드정보_가져오기"
                    .패치_상품마스터_필드정보_가져오기 = False
                    If strVal = "1" Then .패치_상품마스터_필드정보_가져오기 = True
                Case "패치_전표_운반비부담"
                    .패치_전표_운반비부담 = False
                    If strVal = "1" Then .패치_전표_운반비부담 = True
                Case "패치_전표_명세서출력여부"
                    .패치_전표_명세서출력여부 = False
                    If strVal = "1" Then .패치_전표_명세서출력여부 = True
                Case "패치_AS관리대장_매출전표번호"
                    .패치_AS관리대장_매출전표번호 = False
                    If strVal = "1" Then .패치_AS관리대장_매출전표번호 = True
                Case "패치_AS관리대장_방문예정일시"
                    .패치_AS관리대장_방문예정일시 = False
                    If strVal = "1" Then .패치_AS관리대장_방문예정일시 = True

                Case "패치_신용카드_정액수수료"
                    .패치_신용카드_정액수수료 = False
                    If strVal = "1" Then .패치_신용카드_정액수수료 = True

                Case "패치_계산서발행대장_메모"
                    .패치_계산서발행대장_메모 = False
                    If strVal = "1" Then .패치_계산서발행대장_메모 = True

                Case "패치_상품현재고_인덱스추가"
                    .패치_상품현재고_인덱스추가 = False
                    If strVal = "1" Then .패치_상품현재고_인덱스추가 = True

                Case "패치_상품현재고_재고구분"
                    .패치_상품현재고_재고구분 = False
                    If strVal = "1" Then .패치_상품현재고_재고구분 = True

                Case "패치_위수탁전표2거래처원장"
                    .패치_위수탁전표2거래처원장 = False
                    If strVal = "1" Then .패치_위수탁전표2거래처원장 = True
                Case "패치_거래처원장_NULL검사"
                    .패치_거래처원장_NULL검사 = False
                    If strVal = "1" Then .패치_거래처원장_NULL검사 = True
                Case "패치_거래처원장_월마감"
                    .패치_거래처원장_월마감 = False
                    If strVal = "1" Then .패치_거래처원장_월마감 = True
                Case "패치_매입매출장_월마감"
                    .패치_매입매출장_월마감 = False
                    If strVal = "1" Then .패치_매입매출장_월마감 = True
                Case "패치_SALE_SALESMAN"
                    .패치_SALE_SALESMAN = False
                    If strVal = "1" Then .패치_SALE_SALESMAN = True
                Case "패치_거래처여신한도_계산서발행여부"
                    .패치_거래처여신한도_계산서발행여부 = False
                    If strVal = "1" Then .패치_거래처여신한도_계산서발행여부 = True
                Case "패치_계산서발행대장_사업자번호"
                    .패치_계산서발행대장_사업자번호 = False
                    If strVal = "1" Then .패치_계산서발행대장_사업자번호 = True
                Case "패치_주문서_주문서2_주문서번호"
                    .패치_주문서_주문서2_주문서번호 = False
                    If strVal = "1" Then .패치_주문서_주문서2_주문서번호 = True
                Case "패치_계산서발행대장_자료종류"
                    .패치_계산서발행대장_자료종류 = False
                    If strVal = "1" Then .패치_계산서발행대장_자료종류 = True

                ' Each 계정과목 patch flag is independent. Setting one to "1" does not imply any of
                ' the others.
                Case "패치_계정과목_인덱스생성"
                    .패치_계정과목_인덱스생성 = False
                    If strVal = "1" Then .패치_계정과목_인덱스생성 = True
                Case "패치_계정과목_업데이트"
                    .패치_계정과목_업데이트 = False
                    If strVal = "1" Then .패치_계정과목_업데이트 = True
                Case "패치_계정과목_삭제"
                    .패치_계정과목_삭제 = False
                    If strVal = "1" Then .패치_계정과목_삭제 = True
                Case "패치_계정과목_재무제표항목"
                    .패치_계정과목_재무제표항목 = False
                    If strVal = "1" Then .패치_계정과목_재무제표항목 = True
                Case "패치_대체전표"
                    .패치_대체전표 = False
                    If strVal = "1" Then .패치_대체전표 = True
                Case "패치_상품현재고_창고번호"
                    .패치_상품현재고_창고번호 = False
                    If strVal = "1" Then .패치_상품현재고_창고번호 = True
                Case "패치_창고정보"
                    .패치_창고정보 = False
                    If strVal = "1" Then .패치_창고정보 = True
                Case "패치_매입매출장_창고번호"
                    .패치_매입매출장_창고번호 = False
                    If strVal = "1" Then .패치_매입매출장_창고번호 = True
                Case "패치_상품실사재고_창고번호"
                    .패치_상품실사재고_창고번호 = False
                    If strVal = "1" Then .패치_상품실사재고_창고번호 = True
                Case "패치_전표_창고번호"
                    .패치_전표_창고번호 = False
                    If strVal = "1" Then .패치_전표_창고번호 = True
                Case "패치_상품현재고_기본키변경"
                    .패치_상품현재고_기본키변경 = False
                    If strVal = "1" Then .패치_상품현재고_기본키변경 = True
                Case "패치_전표종류_추가"
                    .패치_전표종류_추가 = False
                    If strVal = "1" Then .패치_전표종류_추가 = True
                Case "패치_전표종류_기본키추가"
                    .패치_전표종류_기본키추가 = False
                    If strVal = "1" Then .패치_전표종류_기본키추가 = True
                Case "패치_거래처여신한도_운반비부담자"
                    .패치_거래처여신한도_운반비부담자 = False
                    If strVal = "1" Then .패치_거래처여신한도_운반비부담자 = True
                Case "패치_상품바코드"
                    .패치_상품바코드 = False
                    If strVal = "1" Then .패치_상품바코드 = True
                Case "패치_허브메카테이블"
                    .패치_허브메카테이블 = False
                    If strVal = "1" Then .패치_허브메카테이블 = True
                Case "패치_상품분류매핑"
                    .패치_상품분류매핑 = False
                    If strVal = "1" Then .패치_상품분류매핑 = True
                Case "패치_사업장정보"
                    .패치_사업장정보 = False
                    If strVal = "1" Then .패치_사업장정보 = True
                Case "패치_전표_타사업장전표번호"
                    .패치_전표_타사업장전표번호 = False
                    If strVal = "1" Then .패치_전표_타사업장전표번호 = True
                Case "패치_전표종류_추가2"
                    .패치_전표종류_추가2 = False
                    If strVal = "1" Then .패치_전표종류_추가2 = True

                Case "패치_오픈마켓"
                    .패치_오픈마켓 = False
                    If strVal = "1" Then .패치_오픈마켓 = True

                Case "패치_계정과목_기타도서인쇄비"
                    .패치_계정과목_기타도서인쇄비 = False
                    If strVal = "1" Then .패치_계정과목_기타도서인쇄비 = True

                Case "패치_견적서_수량합계표시여부"
                    .패치_견적서_수량합계표시여부 = False
                    If strVal = "1" Then .패치_견적서_수량합계표시여부 = True
                Case "패치_계산서발행대장_발행코드"
                    .패치_계산서발행대장_발행코드 = False
                    If strVal = "1" Then .패치_계산서발행대장_발행코드 = True
                Case "패치_계산서발행대장_공급받는자_담당자"
                    .패치_계산서발행대장_공급받는자_담당자 = False
                    If strVal = "1" Then .패치_계산서발행대장_공급받는자_담당자 = True
                Case "패치_계산서발행대장_공급받는자_담당자SMS"
                    .패치_계산서발행대장_공급받는자_담당자SMS = False
                    If strVal = "1" Then .패치_계산서발행대장_공급받는자_담당자SMS = True
                Case "패치_세금계산서원장_문서상태"
                    .패치_세금계산서원장_문서상태 = False
                    If strVal = "1" Then .패치_세금계산서원장_문서상태 = True
                Case "패치_계산서발행대장_일련번호"
                    .패치_계산서발행대장_일련번호 = False
                    If strVal = "1" Then .패치_계산서발행대장_일련번호 = True
                Case "패치_계산서발행대장_과세구분"
                    .패치_계산서발행대장_과세구분 = False
                    If strVal = "1" Then .패치_계산서발행대장_과세구분 = True
                Case "패치_종합쇼핑몰관리_테이블"
                    .패치_종합쇼핑몰관리_테이블 = False
                    If strVal = "1" Then .패치_종합쇼핑몰관리_테이블 = True
                Case "패치_부서_테이블"
                    .패치_부서_테이블 = False
                    If strVal = "1" Then .패치_부서_테이블 = True
                Case "패치_종합쇼핑몰매출주문상품_인덱스변경"
                    .패치_종합쇼핑몰매출주문상품_인덱스변경 = False
                    If strVal = "1" Then .패치_종합쇼핑몰매출주문상품_인덱스변경 = True

                Case "패치_종합쇼핑몰매출주문서_외상금액"
                    .패치_종합쇼핑몰매출주문서_외상금액 = False
                    If strVal = "1" Then .패치_종합쇼핑몰매출주문서_외상금액 = True

                Case "패치_상품일자별매입가격_전표번호"
                    .패치_상품일자별매입가격_전표번호 = False
                    If strVal = "1" Then .패치_상품일자별매입가격_전표번호 = True

                Case "패치_상품일자별매입가격_재고수량"
                    .패치_상품일자별매입가격_재고수량 = False
                    If strVal = "1" Then .패치_상품일자별매입가격_재고수량 = True
                ' The key has no 패치_ prefix, yet it sets 패치_가격등급. A row saved under the name
                ' 패치_가격등급 matches no Case and is ignored.
                Case "가격등급"
                    .패치_가격등급 = False
                    If strVal = "1" Then .패치_가격등급 = True

                Case "패치_상품매입가격_적정재고"
                    .패치_상품매입가격_적정재고 = False
                    If strVal = "1" Then .패치_상품매입가격_적정재고 = True

                Case "패치_거래처여신한도_가격등급코드"
                    .패치_거래처여신한도_가격등급코드 = False
                    If strVal = "1" Then .패치_거래처여신한도_가격등급코드 = True

                Case "패치_오픈마켓매출주문서_서비스이용료"
                    .패치_오픈마켓매출주문서_서비스이용료 = False
                    If strVal = "1" Then .패치_오픈마켓매출주문서_서비스이용료 = True

                Case "패치_전표_미처리여부"
                    .패치_전표_미처리여부 = False
                    If strVal = "1" Then .패치_전표_미처리여부 = True

                Case "패치_거래처여신한도_이메일전송여부"
                    .패치_거래처여신한도_이메일전송여부 = False
                    If strVal = "1" Then .패치_거래처여신한도_이메일전송여부 = True

                ' The four batch-sales auto-register flags are default-false. Only "true" in some
                ' case enables each one.
                Case "매출일괄처리_신규거래처_자동등록여부"
                    .매출일괄처리_신규거래처_자동등록여부 = False
                    If strVal.ToLower = "true" Then .매출일괄처리_신규거래처_자동등록여부 = True
                Case "매출일괄처리_신규품목분류_자동등록여부"
                    .매출일괄처리_신규품목분류_자동등록여부 = False
                    If strVal.ToLower = "true" Then .매출일괄처리_신규품목분류_자동등록여부 = True
                Case "매출일괄처리_조립품_부품자동추가여부"
                    .매출일괄처리_조립품_부품자동추가여부 = False
                    If strVal.ToLower = "true" Then .매출일괄처리_조립품_부품자동추가여부 = True
                Case "매출일괄처리_신규품목_자동등록여부"
                    .매출일괄처리_신규품목_자동등록여부 = False
                    If strVal.ToLower = "true" Then .매출일괄처리_신규품목_자동등록여부 = True
                ' The open-market flags here are default-false and are compared without trimming.
                Case "오픈마켓매출관리_사용자_상품번호_사용여부"
                    .오픈마켓매출관리_사용자_b상품번호_사용여부 = False
                    If strVal.ToLower = "true" Then .오픈마켓매출관리_사용자_b상품번호_사용여부 = True
                Case "오픈마켓매출관리_샵킬러_사용여부"
                    .오픈마켓매출관리_샵킬러_사용여부 = False
                    If strVal.ToLower = "true" Then .오픈마켓매출관리_샵킬러_사용여부 = True
                Case "오픈마켓매출관리_서비스이용료_적용여부"
                    .오픈마켓매출관리_서비스이용료_적용여부 = False
                    If strVal.ToLower = "true" Then .오픈마켓매출관리_서비스이용료_적용여부 = True
                ' This is a default-false flag: only "true" in some case fixes the default
                ' warehouse.
                Case "거래입력_기본창고_고정여부"
                    .b거래입력_기본창고_고정여부 = False
                    If strVal.ToLower = "true" Then .b거래입력_기본창고_고정여부 = True
                ' strVal.Replace runs before checknull sees the value, so a Nothing value raises
                ' NullReferenceException here rather than reaching checknull.
                Case "오픈마켓일괄입금_입금차액율"
                    ' A percent sign is stripped before parsing, so "3.5%" is stored as 3.5, not
                    ' 0.035.
                    .오픈마켓일괄입금_입금차액율 = CDbl(cls공통.checknull(strVal.Replace("%", ""), "D"))
                ' This is a default-false flag: only "true" in some case makes the manufacturer
                ' required.
                Case "상품제조사_필수입력여부"
                    .상품제조사_필수입력여부 = False
                    If strVal.ToLower = "true" Then .상품제조사_필수입력여부 = True
                ' This is a default-true flag, so assembly parts stay included unless the text is
                ' "false" in some case.
                Case "조립품선택시_부품포함여부"
                    .조립품선택시_b부품포함여부 = True
                    If strVal.ToLower = "false" Then .조립품선택시_b부품포함여부 = False
                Case "소수점자릿수_내부계산"
                    ' CInt rounds half to even, so a stored "2.5" gives 2 and "3.5" gives 4. The
                    ' same holds for the other digit-count settings below.
                    .n소수점자릿수_내부계산 = CInt(cls공통.checknull(strVal, "D"))
                Case "소수점자릿수_수량"
                    .n소수점자릿수_수량 = CInt(cls공통.checknull(strVal, "D"))
                Case "소수점자릿수_단가"
                    .n소수점자릿수_단가 = CInt(cls공통.checknull(strVal, "D"))
                ' The name 소수점자릿수_금액 writes n소수점자릿수, which has no suffix. No digit count is
                ' bounded here, so a negative count is stored as parsed.
                Case "소수점자릿수_금액"
                    .n소수점자릿수 = CInt(cls공통.checknull(strVal, "D"))
                ' The name ending in 세금계산서합계금액 writes n소수점자릿수_세금계산서.
                Case "소수점자릿수_세금계산서합계금액"
                    .n소수점자릿수_세금계산서 = CInt(cls공통.checknull(strVal, "D"))
                ' The rounding-method text is stored as given. No list of allowed values is
                ' checked here.
                Case "소수점자릿수_처리방법"
                    .소수점자릿수_처리방법 = strVal
                ' This is a default-true flag, so rounding that includes 5 stays on unless the
                ' text is "false" in some case.
                Case "소수점자릿수_5포함반올림"
                    .소수점자릿수_5포함반올림 = True
                    If strVal.ToLower = "false" Then .소수점자릿수_5포함반올림 = False

                ' The search-method text is stored as given. No list of allowed values is checked
                ' here.
                Case "계정과목_검색방법"
                    .계정과목_검색방법 = strVal

                ' This is a default-true flag, so a blank value keeps the screen saver on.
                Case "화면보호기_사용여부"
                    .화면보호기_사용여부 = True
                    If strVal.ToLower = "false" Then .화면보호기_사용여부 = False
                Case "화면보호기_대기시간"
                    Dim nTime As Long
                    ' The value is read as Long and narrowed with CInt. A number above
                    ' Int32.MaxValue raises OverflowException here, and 0 becomes 30.
                    nTime = CLng(cls공통.checknull(strVal, "L"))
                    If nTime = 0 Then nTime = 30

                    ' Read from nTime after the zero check, so the stored value is never 0.
                    .화면보호기_대기시간 = CInt(nTime)
                ' This is a default-true flag, so designated-item pricing stays on unless the text
                ' is "false" in some case.
                Case "지정품목_가격적용여부"
                    .지정품목_가격적용여부 = True
                    If strVal.ToLower = "false" Then .지정품목_가격적용여부 = False

                ' The SMS settings are copied as given, without trimming. Only the name is
                ' uppercased, never the value.
                Case "SMS_SERVER"
                    .SMS_SERVER = strVal
                Case "SMS_CALLER_ID"
                    .SMS_CALLER_ID = strVal
                Case "SMS_CALLER_PWD"
                    .SMS_CALLER_PWD = strVal
                Case "SMS_CALLER_TEL"
                    .SMS_CALLER_TEL = strVal
                Case "SMS_CALLER_NAME"
                    .SMS_CALLER_NAME = strVal
                ' Date.Parse reads the text with the current culture's date order, so text with
                ' day and month in an ambiguous order is read by that culture's order.
                Case "개업년월일"

                    .str개업년월일 = strVal
                    ' The text is kept even when parsing succeeds, so both fields always describe
                    ' the same input.
                    Try
                        ' A Nothing or unparsable value is caught by the Catch block, which stores
                        ' the fixed year-one date and clears the text to "". Only here and in 결산월일
                        ' is an error kept inside this method.
                        .개업년월일 = Date.Parse(strVal)
                    Catch ex As Exception
                        .개업년월일 = Date.Parse("0001-01-01")
                        .str개업년월일 = ""
                    End Try

                ' On success the original text is kept in str결산월일 beside the parsed date.
                Case "결산월일"
                    .str결산월일 = strVal
                    Try
                        .결산월일 = Date.Parse(strVal)
                    Catch ex As Exception
                        ' On failure, unlike 개업년월일 which clears its text, the text field gets a
                        ' fixed label. str결산월일 can therefore hold text that was never entered.
                        .결산월일 = Date.Parse("0001-12-31")
                        .str결산월일 = "12월31일"
                    End Try
            End Select
        End With

    End Sub

End Class
