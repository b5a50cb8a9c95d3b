''' <summary>
''' Names the command codes used for electronic documents. get명령어명칭 turns a code into its Korean
''' display name, and a code with no case, such as 국세청실시간전송요청, gives an empty string. The other
''' classes in the file hold code values for issue kind, document kind, tax invoice type,
''' classification, division and taxation category.
''' </summary>
Public Class cls전자문서_명령어
    Public Const 건별순발행 As String = "PUB_NI_V3"
    Public Const 건별역발행 As String = "PUB_RI_V3"
    Public Const 상태값조회1 As String = "SER_S"
    Public Const 상태값조회2 As String = "SER_S2"
    Public Const 내용조회 As String = "SER_DS"
    Public Const History상태값 As String = "SER_HIS"

    Public Const 수신자승인 As String = "TRANS_PA"
    Public Const 건별역발행수신자승인 As String = "TRANS_RPA"
    Public Const 대량역발행수신자승인 As String = "TRANS_RPAL"
    Public Const 발행취소 As String = "TRANS_PC"
    Public Const 수신자발행취소요청 As String = "TRANS_PCR"
    Public Const 공급자발행취소요청 As String = "TRANS_PCS"
    Public Const 수신자반송 As String = "TRANS_PR"
    Public Const 재전송 As String = "TRANS_REPUB"
    Public Const 이메일재전송 As String = "TRANS_REEMAIL"
    Public Const 상태값반영발행코드서버전달 As String = "TRANS_PUBAPPLY"
    Public Const 국세청실시간전송요청 As String = "NTS_SND"

    Public Shared Function get명령어명칭(ByVal str명령어 As String) As String
        ' Starts from an empty string, so an unmatched code, or Nothing, returns "" rather than
        ' Nothing.
        get명령어명칭 = ""
        Select Case str명령어
            Case 건별순발행
                get명령어명칭 = "건별순발행"
            Case 건별역발행
                get명령어명칭 = "건별역발행"
            Case 상태값조회1
                get명령어명칭 = "상태값조회(발행코드별)"
            Case 상태값조회2
                get명령어명칭 = "상태값조회(기간별)"
            Case 내용조회
                get명령어명칭 = "계산서내용 조회"
            Case History상태값
                get명령어명칭 = "문서상태값 History"
            Case 수신자승인
                get명령어명칭 = "수신자승인"
            Case 건별역발행수신자승인
                get명령어명칭 = "건별역발행수신자승인"
            Case 대량역발행수신자승인
                get명령어명칭 = "대량역발행수신자승인"
            Case 발행취소
                get명령어명칭 = "발행취소"
            Case 수신자발행취소요청
                get명령어명칭 = "수신자발행취소요청"
            Case 공급자발행취소요청
                get명령어명칭 = "공급자발행취소요청"
            Case 수신자반송
                get명령어명칭 = "수신자반송"
            Case 재전송
                get명령어명칭 = "재전송"
            Case 이메일재전송
                get명령어명칭 = "이메일재전송"
            Case 상태값반영발행코드서버전달
                get명령어명칭 = "상태값반영발행코드서버전달"
        End Select
    End Function
End Class


''' <summary>
''' One-character codes that tell a new issue from a reissue.
''' </summary>
Public Class cls발행종류
    Public Const 신규발행 As String = "신"
    Public Const 재발행 As String = "재"
End Class

''' <summary>
''' These two-digit codes differ from the one-character codes in cls계산서종류 for the same kinds. For
''' example, 세금계산서 is "02" here and "2" there, so one set can't stand in for the other.
''' </summary>
Public Class cls전자문서_문서종류
    Public Const 영수증 As String = "01"
    Public Const 세금계산서 As String = "02"
    Public Const 입금표 As String = "03"
    Public Const 카드전표 As String = "04"
    Public Const 계약서 As String = "06"
    Public Const 거래명세서 As String = "07"
    Public Const 청구서 As String = "08"
    Public Const 과태료 As String = "09"
End Class

''' <summary>
''' Unlike the other code classes here, these values are Integers rather than strings.
''' </summary>
Public Class cls전자문서_세금계산서종류
    Public Const 일반세금계산서 As Integer = 1
    Public Const 중개세금계산서 As Integer = 2
    Public Const 위수탁세금계산서 As Integer = 3
End Class

Public Class cls전자문서_세금계산서분류
    Public Const 세금계산서 As String = "01"
    Public Const 수정세금계산서 As String = "02"
    Public Const 계산서 As String = "03"
    Public Const 수정계산서 As String = "04"
End Class

Public Class cls전자문서_세금계산서구분
    Public Const 일반 As String = "01"
    Public Const 영세 As String = "02"
    Public Const 위수탁 As String = "03"
    Public Const 수입 As String = "04"
End Class

''' <summary>
''' Single-letter codes for taxed, zero-rated and exempt statements.
''' </summary>
Public Class cls전자문서_과세구분
    Public Const 세금계산서 As String = "T"
    Public Const 영세율계산서 As String = "Z"
    Public Const 면세계산서 As String = "N"
End Class
