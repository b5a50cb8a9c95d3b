''' <summary>
''' Translates sales-channel identifiers in both directions between short two-character codes (such
''' as "01", "A1", "M3" or "45") and display names, which are held in the fields ending in _명칭.
''' get종류 maps a display name to its code, and get종류명 maps a code back to a display name. Each is a
''' Select Case over these same shared fields and returns an empty string when nothing matches. The
''' two lookups are not exact inverses: several names share one code, for example "G마켓" and "지마켓"
''' both give "01", while get종류명 returns one chosen name per code. Because the fields are plain
''' shared variables rather than constants, assigning to any of them changes the result of both
''' methods for every caller.
''' </summary>
Public Class cls오픈마켓종류
    ''' <summary>
    ''' '00'
    ''' </summary>
    Public Shared 사용자 As String = "00"
    ''' <summary>
    ''' '99'
    ''' </summary>
    Public Shared 사용자_매입 As String = "99"
    ''' <summary>
    ''' '01'
    ''' </summary>
    Public Shared G마켓 As String = "01"
    ''' <summary>
    ''' '01'
    ''' </summary>
    Public Shared 지마켓 As String = "01"
    ''' <summary>
    ''' '02'
    ''' </summary>
    Public Shared 옥션 As String = "02"
    ''' <summary>
    ''' '03'
    ''' </summary>
    Public Shared 십일번가 As String = "03"
    ''' <summary>
    ''' '04'
    ''' </summary>
    Public Shared 인터파크 As String = "04"
    ''' <summary>
    ''' 'A1'
    ''' </summary>
    Public Shared G마켓2 As String = "A1"
    ''' <summary>
    ''' 'A1'
    ''' </summary>
    Public Shared 지마켓2 As String = "A1"
    ''' <summary>
    ''' 'A2'
    ''' </summary>
    Public Shared 옥션2 As String = "A2"
    ''' <summary>
    ''' 'A3'
    ''' </summary>
    Public Shared 십일번가2 As String = "A3"
    ''' <summary>
    ''' 'A4'
    ''' </summary>
    Public Shared 인터파크2 As String = "A4"
    ''' <summary>
    ''' 'B1'
    ''' </summary>
    Public Shared G마켓3 As String = "B1"
    ''' <summary>
    ''' 'B1'
    ''' </summary>
    Public Shared 지마켓3 As String = "B1"
    ''' <summary>
    ''' 'B2'
    ''' </summary>
    Public Shared 옥션3 As String = "B2"
    ''' <summary>
    ''' 'B3'
    ''' </summary>
    Public Shared 십일번가3 As String = "B3"
    ''' <summary>
    ''' 'B4'
    ''' </summary>
    Public Shared 인터파크3 As String = "B4"
    ''' <summary>
    ''' '05'
    ''' </summary>
    Public Shared 다음 As String = "05"
    ''' <summary>
    ''' '06'
    ''' </summary>
    Public Shared 싸이마켓 As String = "06"
    ''' <summary>
    ''' '07'
    ''' </summary>
    Public Shared 엠플 As String = "07"
    ''' <summary>
    ''' '08'
    ''' </summary>
    Public Shared 인팍오픈 As String = "08"
    ''' <summary>
    ''' '09'
    ''' </summary>
    Public Shared 미니샵 As String = "09"
    ''' <summary>
    ''' '10'
    ''' </summary>
    Public Shared 샵N As String = "10"
    ''' <summary>
    ''' '11'
    ''' </summary>
    Public Shared 오픈마켓사용자 As String = "11"
    ''' <summary>
    ''' '12'
    ''' </summary>
    Public Shared 롯데닷컴 As String = "12"
    ''' <summary>
    ''' '13'
    ''' </summary>
    Public Shared GS홈쇼핑 As String = "13"
    ''' <summary>
    ''' '14'
    ''' </summary>
    Public Shared 디앤샵 As String = "14"
    ''' <summary>
    ''' '15'
    ''' </summary>
    Public Shared 롯데아이몰 As String = "15"
    ''' <summary>
    ''' '16'
    ''' </summary>
    Public Shared CJ홈쇼핑 As String = "16"
    ''' <summary>
    ''' '17'
    ''' </summary>
    Public Shared AK몰 As String = "17"
    ''' <summary>
    ''' '18'
    ''' </summary>
    Public Shared 고도몰 As String = "18"
    ''' <summary>
    ''' '19'
    ''' </summary>
    Public Shared 현대H몰 As String = "19"
    ''' <summary>
    ''' 'M1'
    ''' </summary>
    Public Shared 이마트 As String = "M1"
    ''' <summary>
    ''' 'M2'
    ''' </summary>
    Public Shared 신세계 As String = "M2"
    ''' <summary>
    ''' 'M3'
    ''' </summary>
    Public Shared CJMall As String = "M3"
    ''' <summary>
    ''' 'M4'
    ''' </summary>
    Public Shared GSshop As String = "M4"
    ''' <summary>
    ''' 'M5'
    ''' </summary>
    Public Shared 카페24 As String = "M5"
    ''' <summary>
    ''' '21'
    ''' </summary>
    Public Shared 플레이오토 As String = "21"
    ''' <summary>
    ''' '22'
    ''' </summary>
    Public Shared 위메이크프라이스 As String = "22"
    ''' <summary>
    ''' '23'
    ''' </summary>
    Public Shared 쿠팡 As String = "23"
    ''' <summary>
    ''' '24'
    ''' </summary>
    Public Shared 티켓몬스터 As String = "24"
    ''' <summary>
    ''' '25'
    ''' </summary>
    Public Shared 그루폰 As String = "25"
    ''' <summary>
    ''' '26'
    ''' </summary>
    Public Shared 이셀러스 As String = "26"
    ''' <summary>
    ''' '27'
    ''' </summary>
    Public Shared 이셀러스2 As String = "27"
    ''' <summary>
    ''' '28'
    ''' </summary>
    Public Shared 스토어팜 As String = "28"
    ''' <summary>
    ''' '31'
    ''' </summary>
    Public Shared 다나와PC As String = "31"
    ''' <summary>
    ''' '32'
    ''' </summary>
    Public Shared 다나와조립PC As String = "32"
    ''' <summary>
    ''' '33'
    ''' </summary>
    Public Shared 가상온라인견적 As String = "33"
    ''' <summary>
    ''' '34'
    ''' </summary>
    Public Shared 특가몰카드 As String = "34"
    ''' <summary>
    ''' '35'
    ''' </summary>
    Public Shared 특가몰무통장 As String = "35"
    ''' <summary>
    ''' '36'
    ''' </summary>
    Public Shared 다나와연동몰카드 As String = "36"
    ''' <summary>
    ''' '37'
    ''' </summary>
    Public Shared 다나와연동몰무통장 As String = "37"
    ''' <summary>
    ''' '38'
    ''' </summary>
    Public Shared 다나와연동몰부분보증카드 As String = "38"
    ''' <summary>
    ''' '39'
    ''' </summary>
    Public Shared 다나와연동몰부분보증무통장 As String = "39"
    ''' <summary>
    ''' '40'
    ''' </summary>
    Public Shared 다나와연동몰전체보증카드 As String = "40"
    ''' <summary>
    ''' '41'
    ''' </summary>
    Public Shared 다나와연동몰전체보증무통장 As String = "41"
    ''' <summary>
    ''' '42'
    ''' </summary>
    Public Shared 다나와추천PC카드 As String = "42"
    ''' <summary>
    ''' '43'
    ''' </summary>
    Public Shared 다나와추천PC가상계좌 As String = "43"
    ''' <summary>
    ''' '44'
    ''' </summary>
    Public Shared 네티즌추천PC카드 As String = "44"
    ''' <summary>
    ''' '45'
    ''' </summary>
    Public Shared 네티즌추천PC가상계좌 As String = "45"
    ''' <summary>
    ''' '46'
    ''' </summary>
    Public Shared 다나와표준PC카드 As String = "46"
    ''' <summary>
    ''' '47'
    ''' </summary>
    Public Shared 다나와표준PC가상계좌 As String = "47"
    ''' <summary>
    ''' '48'
    ''' </summary>
    Public Shared 조립브랜드PC카드 As String = "48"
    ''' <summary>
    ''' '49'
    ''' </summary>
    Public Shared 조립브랜드PC가상계좌 As String = "49"
    ''' <summary>
    ''' '50'
    ''' </summary>
    Public Shared 얼티메이트PC카드 As String = "50"
    ''' <summary>
    ''' '51'
    ''' </summary>
    Public Shared 얼티메이트PC가상계좌 As String = "51"
    ''' <summary>
    ''' '52'
    ''' </summary>
    Public Shared PC구매신청카드 As String = "52"
    ''' <summary>
    ''' '53'
    ''' </summary>
    Public Shared PC구매신청가상계좌 As String = "53"
    ''' <summary>
    ''' '54'
    ''' </summary>
    Public Shared PC구매상담카드 As String = "54"
    ''' <summary>
    ''' '55'
    ''' </summary>
    Public Shared PC구매상담가상계좌 As String = "55"
    ''' <summary>
    ''' '56'
    ''' </summary>
    Public Shared 방문설치카드 As String = "56"
    ''' <summary>
    ''' '57'
    ''' </summary>
    Public Shared 방문설치가상계좌 As String = "57"
    ''' <summary>
    ''' '58'
    ''' </summary>
    Public Shared 멀쩡한중고PC카드 As String = "58"
    ''' <summary>
    ''' '59'
    ''' </summary>
    Public Shared 멀쩡한중고PC가상계좌 As String = "59"
    ''' <summary>
    ''' '60'
    ''' </summary>
    Public Shared 디어비즈카드 As String = "60"
    ''' <summary>
    ''' '61'
    ''' </summary>
    Public Shared 디어비즈무통장 As String = "61"
    ''' <summary>
    ''' '62'
    ''' </summary>
    Public Shared 기업용PC가상계좌 As String = "62"
    ''' <summary>
    ''' 63
    ''' </summary>
    Public Shared 가상온라인견적카드 As String = "63"
    ''' <summary>
    ''' 64
    ''' </summary>
    Public Shared 가상온라인견적가상계좌 As String = "64"
    ''' <summary>
    ''' 65
    ''' </summary>
    Public Shared 다나와온라인견적서카드 As String = "65"
    ''' <summary>
    ''' 66
    ''' </summary>
    Public Shared 다나와온라인견적서가상계좌 As String = "66"
    ''' <summary>
    ''' 67
    ''' </summary>
    Public Shared 판매점조립PC카드 As String = "67"
    ''' <summary>
    ''' 68
    ''' </summary>
    Public Shared 판매점조립PC가상계좌 As String = "68"
    ''' <summary>
    ''' 69
    ''' </summary>
    Public Shared 다나와미니샵카드 As String = "69"
    ''' <summary>
    ''' 70
    ''' </summary>
    Public Shared 다나와미니샵가상계좌 As String = "70"
    ''' <summary>
    ''' 71
    ''' </summary>
    Public Shared 다나와딜러몰가상계좌 As String = "71"
    ''' <summary>
    ''' 72
    ''' </summary>
    Public Shared 중고PC가상계좌 As String = "72"
    ''' <summary>
    ''' 73
    ''' </summary>
    Public Shared 중고PC카드 As String = "73"
    ''' <summary>
    ''' 74
    ''' </summary>
    Public Shared 중고모니터가상계좌 As String = "74"
    ''' <summary>
    ''' 75
    ''' </summary>
    Public Shared 중고모니터카드 As String = "75"
    ''' <summary>
    ''' 76
    ''' </summary>
    Public Shared 중고부품가상계좌 As String = "76"
    ''' <summary>
    ''' 77
    ''' </summary>
    Public Shared 중고부품카드 As String = "77"
    ''' <summary>
    ''' 80
    ''' </summary>
    Public Shared 데이콤 As String = "80"
    ''' <summary>
    ''' 81
    ''' </summary>
    Public Shared 이니시스 As String = "81"
    ''' <summary>
    ''' 82
    ''' </summary>
    Public Shared 올더게이트 As String = "82"
    ''' <summary>
    ''' 83
    ''' </summary>
    Public Shared KG모빌리언스 As String = "83"
    ''' <summary>
    ''' 90
    ''' </summary>
    Public Shared 온라인쇼핑몰 As String = "90"
    ''' <summary>
    ''' 91
    ''' </summary>
    Public Shared 오프라인매장 As String = "91"
    ''' <summary>
    ''' '사용자'
    ''' </summary>
    Public Shared 사용자_명칭 As String = "사용자"
    ''' <summary>
    ''' '사용자매입'
    ''' </summary>
    Public Shared 사용자_매입_명칭 As String = "사용자매입"
    ''' <summary>
    ''' 'G마켓'
    ''' </summary>
    Public Shared G마켓_명칭 As String = "G마켓"
    ''' <summary>
    ''' '지마켓'
    ''' </summary>
    Public Shared 지마켓_명칭 As String = "지마켓"
    ''' <summary>
    ''' '옥션'
    ''' </summary>
    Public Shared 옥션_명칭 As String = "옥션"
    ''' <summary>
    ''' '11번가'
    ''' </summary>
    Public Shared 십일번가_명칭 As String = "11번가"
    ''' <summary>
    ''' '인터파크'
    ''' </summary>
    Public Shared 인터파크_명칭 As String = "인터파크"
    ''' <summary>
    ''' 'G마켓2'
    ''' </summary>
    Public Shared G마켓2_명칭 As String = "G마켓2"
    ''' <summary>
    ''' '지마켓2'
    ''' </summary>
    Public Shared 지마켓2_명칭 As String = "지마켓2"
    ''' <summary>
    ''' '옥션2'
    ''' </summary>
    Public Shared 옥션2_명칭 As String = "옥션2"
    ''' <summary>
    ''' '11번가2'
    ''' </summary>
    Public Shared 십일번가2_명칭 As String = "11번가2"
    ''' <summary>
    ''' '인터파크2'
    ''' </summary>
    Public Shared 인터파크2_명칭 As String = "인터파크2"
    ''' <summary>
    ''' 'G마켓3'
    ''' </summary>
    Public Shared G마켓3_명칭 As String = "G마켓3"
    ''' <summary>
    ''' '지마켓3'
    ''' </summary>
    Public Shared 지마켓3_명칭 As String = "지마켓3"
    ''' <summary>
    ''' '옥션3'
    ''' </summary>
    Public Shared 옥션3_명칭 As String = "옥션3"
    ''' <summary>
    ''' '11번가3'
    ''' </summary>
    Public Shared 십일번가3_명칭 As String = "11번가3"
    ''' <summary>
    ''' '인터파크3'
    ''' </summary>
    Public Shared 인터파크3_명칭 As String = "인터파크3"
    ''' <summary>
    ''' '다음'
    ''' </summary>
    Public Shared 다음_명칭 As String = "다음"
    ''' <summary>
    ''' '싸이마켓'
    ''' </summary>
    Public Shared 싸이마켓_명칭 As String = "싸이마켓"
    ''' <summary>
    ''' '엠플'
    ''' </summary>
    Public Shared 엠플_명칭 As String = "엠플"
    ''' <summary>
    ''' '인팍오픈'
    ''' </summary>
    Public Shared 인팍오픈_명칭 As String = "인팍오픈"
    ''' <summary>
    ''' '미니샵'
    ''' </summary>
    Public Shared 미니샵_명칭 As String = "미니샵"
    ''' <summary>
    ''' '샵N'
    ''' </summary>
    Public Shared 샵N_명칭 As String = "샵N"
    Public Shared 샵N2_명칭 As String = "샵N2"
    ''' <summary>
    ''' '롯데닷컴'
    ''' </summary>
    Public Shared 롯데닷컴_명칭 As String = "롯데닷컴"
    ''' <summary>
    ''' 'GS홈쇼핑'
    ''' </summary>
    Public Shared GS홈쇼핑_명칭 As String = "GS홈쇼핑"
    ''' <summary>
    ''' '디앤샵'
    ''' </summary>
    Public Shared 디앤샵_명칭 As String = "디앤샵"
    ''' <summary>
    ''' '롯데아이몰'
    ''' </summary>
    Public Shared 롯데아이몰_명칭 As String = "롯데아이몰"
    ''' <summary>
    ''' '롯데I몰'
    ''' </summary>
    Public Shared 롯데I몰_명칭 As String = "롯데I몰"
    ''' <summary>
    ''' 'CJ홈쇼핑아이몰'
    ''' </summary>
    Public Shared CJ홈쇼핑_명칭 As String = "CJ홈쇼핑아이몰"
    ''' <summary>
    ''' 'AK몰'
    ''' </summary>
    Public Shared AK몰_명칭 As String = "AK몰"
    ''' <summary>
    ''' '고도몰'
    ''' </summary>
    Public Shared 고도몰_명칭 As String = "고도몰"
    ''' <summary>
    ''' '현대H몰'
    ''' </summary>
    Public Shared 현대H몰_명칭 As String = "현대H몰"
    ''' <summary>
    ''' '이마트'
    ''' </summary>
    Public Shared 이마트_명칭 As String = "이마트"
    ''' <summary>
    ''' '신세계'
    ''' </summary>
    Public Shared 신세계_명칭 As String = "신세계"
    ''' <summary>
    ''' 'CJMall'
    ''' </summary>
    Public Shared CJMall_명칭 As String = "CJMall"
    ''' <summary>
    ''' 'GSshop'
    ''' </summary>
    Public Shared GSshop_명칭 As String = "GSshop"
    ''' <summary>
    ''' '카페24'
    ''' </summary>
    Public Shared 카페24_명칭 As String = "카페24"
    ''' <summary>
    ''' '오픈마켓사용자'
    ''' </summary>
    Public Shared 오픈마켓사용자_명칭 As String = "오픈마켓사용자"
    ''' <summary>
    ''' '플레이오토'
    ''' </summary>
    Public Shared 플레이오토_명칭 As String = "플레이오토"
    ''' <summary>
    ''' '위메이크프라이스'
    ''' </summary>
    Public Shared 위메이크프라이스_명칭 As String = "위메이크프라이스"
    ''' <summary>
    ''' '위메프'
    ''' </summary>
    Public Shared 위메프_명칭 As String = "위메프"
    ''' <summary>
    ''' '쿠팡'
    ''' </summary>
    Public Shared 쿠팡_명칭 As String = "쿠팡"
    ''' <summary>
    ''' '티켓몬스터'
    ''' </summary>
    Public Shared 티켓몬스터_명칭 As String = "티켓몬스터"
    ''' <summary>
    ''' '티몬'
    ''' </summary>
    Public Shared 티몬_명칭 As String = "티몬"
    ''' <summary>
    ''' '스토어팜'
    ''' </summary>
    Public Shared 스토어팜_명칭 As String = "스토어팜"
    ''' <summary>
    ''' '그루폰'
    ''' </summary>
    Public Shared 그루폰_명칭 As String = "그루폰"
    ''' <summary>
    ''' '이셀러스'
    ''' </summary>
    Public Shared 이셀러스_명칭 As String = "이셀러스"
    ''' <summary>
    ''' '이셀러스2'
    ''' </summary>
    Public Shared 이셀러스2_명칭 As String = "이셀러스2"
    ''' <summary>
    ''' '다나와PC'
    ''' </summary>
    Public Shared 다나와PC_명칭 As String = "다나와PC"
    ''' <summary>
    ''' '다나와조립PC'
    ''' </summary>
    Public Shared 다나와조립PC_명칭 As String = "다나와조립PC"
    ''' <summary>
    ''' '가상온라인견적'
    ''' </summary>
    Public Shared 가상온라인견적_명칭 As String = "가상온라인견적"
    ''' <summary>
    ''' '특가몰(카드)'
    ''' </summary>
    Public Shared 특가몰카드_명칭 As String = "특가몰(카드)"
    ''' <summary>
    ''' From here the display names have no doc comment, but each still pairs with the code field of
    ''' the same stem. For example, 특가몰무통장_명칭 goes with 특가몰무통장 ("35"). For paired channels, the
    ''' bracketed suffix in the name is the only text that tells the card code from the other
    ''' payment code.
    ''' </summary>
    Public Shared 특가몰무통장_명칭 As String = "특가몰(무통장)"
    ''' <summary>
    ''' get종류 compares this text exactly, so "다나와연동몰 (카드)" with an extra space, or a different
    ''' bracket character, matches no Case and gives an empty string instead of "36".
    ''' </summary>
    Public Shared 다나와연동몰카드_명칭 As String = "다나와연동몰(카드)"
    Public Shared 다나와연동몰무통장_명칭 As String = "다나와연동몰(무통장)"
    ''' <summary>
    ''' The 부분보증 and 전체보증 variants each have their own card and 무통장 entries. Their codes are
    ''' "38"/"39" and "40"/"41", so the four names map to four distinct codes.
    ''' </summary>
    Public Shared 다나와연동몰부분보증카드_명칭 As String = "다나와연동몰(부분보증카드)"
    Public Shared 다나와연동몰부분보증무통장_명칭 As String = "다나와연동몰(부분보증무통장)"
    Public Shared 다나와연동몰전체보증카드_명칭 As String = "다나와연동몰(전체보증카드)"
    Public Shared 다나와연동몰전체보증무통장_명칭 As String = "다나와연동몰(전체보증무통장)"
    ''' <summary>
    ''' From 다나와추천PC onward, the second member of each pair uses the suffix 가상계좌 rather than 무통장. A
    ''' caller must pass "다나와추천PC(가상계좌)" exactly to get "43".
    ''' </summary>
    Public Shared 다나와추천PC카드_명칭 As String = "다나와추천PC(카드)"
    Public Shared 다나와추천PC가상계좌_명칭 As String = "다나와추천PC(가상계좌)"
    Public Shared 네티즌추천PC카드_명칭 As String = "네티즌추천PC(카드)"
    Public Shared 네티즌추천PC가상계좌_명칭 As String = "네티즌추천PC(가상계좌)"
    Public Shared 다나와표준PC카드_명칭 As String = "다나와표준PC(카드)"
    Public Shared 다나와표준PC가상계좌_명칭 As String = "다나와표준PC(가상계좌)"
    Public Shared 조립브랜드PC카드_명칭 As String = "조립브랜드PC(카드)"
    Public Shared 조립브랜드PC가상계좌_명칭 As String = "조립브랜드PC(가상계좌)"
    Public Shared 얼티메이트PC카드_명칭 As String = "얼티메이트PC(카드)"
    Public Shared 얼티메이트PC가상계좌_명칭 As String = "얼티메이트PC(가상계좌)"
    Public Shared PC구매신청카드_명칭 As String = "PC구매신청(카드)"
    Public Shared PC구매신청가상계좌_명칭 As String = "PC구매신청(가상계좌)"
    Public Shared PC구매상담카드_명칭 As String = "PC구매상담(카드)"
    Public Shared PC구매상담가상계좌_명칭 As String = "PC구매상담(가상계좌)"
    Public Shared 방문설치카드_명칭 As String = "방문설치(카드)"
    Public Shared 방문설치가상계좌_명칭 As String = "방문설치(가상계좌)"
    Public Shared 멀쩡한중고PC카드_명칭 As String = "멀쩡한중고PC(카드)"
    Public Shared 멀쩡한중고PC가상계좌_명칭 As String = "멀쩡한중고PC(가상계좌)"
    Public Shared 디어비즈카드_명칭 As String = "디어비즈(카드)"
    Public Shared 디어비즈무통장_명칭 As String = "디어비즈(무통장)"
    ''' <summary>
    ''' 기업용PC has only a 가상계좌 name with code "62" and no card partner, so get종류 returns an empty
    ''' string for a "(카드)" form of it.
    ''' </summary>
    Public Shared 기업용PC가상계좌_명칭 As String = "기업용PC(가상계좌)"
    Public Shared 가상온라인견적카드_명칭 As String = "가상온라인견적(카드)"
    Public Shared 가상온라인견적가상계좌_명칭 As String = "가상온라인견적(가상계좌)"
    Public Shared 다나와온라인견적서카드_명칭 As String = "다나와온라인견적서(카드)"
    Public Shared 다나와온라인견적서가상계좌_명칭 As String = "다나와온라인견적서(가상계좌)"
    Public Shared 판매점조립PC카드_명칭 As String = "판매점조립PC(카드)"
    Public Shared 판매점조립PC가상계좌_명칭 As String = "판매점조립PC(가상계좌)"
    Public Shared 다나와미니샵카드_명칭 As String = "다나와미니샵(카드)"
    Public Shared 다나와미니샵가상계좌_명칭 As String = "다나와미니샵(가상계좌)"
    Public Shared 다나와딜러몰가상계좌_명칭 As String = "다나와딜러몰(가상계좌)"
    ''' <summary>
    ''' For the 중고 entries the 가상계좌 code is the lower one ("72" before "73"), the reverse of the
    ''' earlier pairs. The suffix therefore does not predict which code of a pair is smaller.
    ''' </summary>
    Public Shared 중고PC가상계좌_명칭 As String = "중고PC(가상계좌)"
    Public Shared 중고PC카드_명칭 As String = "중고PC(카드)"
    Public Shared 중고모니터가상계좌_명칭 As String = "중고모니터(가상계좌)"
    Public Shared 중고모니터카드_명칭 As String = "중고모니터(카드)"
    Public Shared 중고부품가상계좌_명칭 As String = "중고부품(가상계좌)"
    Public Shared 중고부품카드_명칭 As String = "중고부품(카드)"
    ''' <summary>
    ''' These four names carry no bracketed suffix and map one-to-one to codes "80" through "83".
    ''' </summary>
    Public Shared 데이콤_명칭 As String = "데이콤"
    Public Shared 이니시스_명칭 As String = "이니시스"
    Public Shared 올더게이트_명칭 As String = "올더게이트"
    Public Shared KG모빌리언스_명칭 As String = "KG모빌리언스"
    Public Shared 온라인쇼핑몰_명칭 As String = "온라인쇼핑몰"
    Public Shared 오프라인매장_명칭 As String = "오프라인매장"


    ''' <summary>
    ''' Walks the Case list from the top, compares str종류명 with each _명칭 field, and assigns the code
    ''' of the first equal one. The comparison follows the project's Option Compare setting, so
    ''' under the default binary mode "g마켓" does not match "G마켓". Leading or trailing spaces also
    ''' defeat a match.
    ''' </summary>
    Public Shared Function get종류(ByVal str종류명 As String) As String
        ' Starts empty, so a name that matches no Case falls through End Select and comes back as
        ' "". No exception is raised for an unknown name.
        Dim str종류 As String = ""
        ' The Case values are shared fields read on every call, not constants fixed at compile
        ' time. Today all the names differ, so Case order does not affect the result. A new Case
        ' repeating an existing name would be unreachable.
        Select Case str종류명
            ' Example: get종류("G마켓") matches here and returns "01".
            Case G마켓_명칭
                str종류 = G마켓
            ' "지마켓" is a different string but resolves to the same code "01" as "G마켓". The reverse
            ' lookup of "01" yields "G마켓", so a round trip from "지마켓" changes the text.
            Case 지마켓_명칭
                str종류 = 지마켓
            Case 옥션_명칭
                str종류 = 옥션
            ' Matching uses the field's text, "11번가", not the identifier 십일번가; get종류("11번가")
            ' returns "03".
            Case 십일번가_명칭
                str종류 = 십일번가
            Case 인터파크_명칭
                str종류 = 인터파크
            ' The numbered variants use letter-prefixed codes: "G마켓2" gives "A1" and "G마켓3"
            ' further down gives "B1". 옥션, 11번가 and 인터파크 follow with second characters 2, 3 and 4
            ' in both the A and B groups.
            Case G마켓2_명칭
                str종류 = G마켓2
            Case 지마켓2_명칭
                str종류 = 지마켓2
            Case 옥션2_명칭
                str종류 = 옥션2
            Case 십일번가2_명칭
                str종류 = 십일번가2
            Case 인터파크2_명칭
                str종류 = 인터파크2
            Case G마켓3_명칭
                str종류 = G마켓3
            Case 지마켓3_명칭
                str종류 = 지마켓3
            Case 옥션3_명칭
                str종류 = 옥션3
            Case 십일번가3_명칭
                str종류 = 십일번가3
            Case 인터파크3_명칭
                str종류 = 인터파크3
            Case 다음_명칭
                str종류 = 다음
            Case 싸이마켓_명칭
                str종류 = 싸이마켓
            Case 엠플_명칭
                str종류 = 엠플
            Case 인팍오픈_명칭
                str종류 = 인팍오픈
            Case 미니샵_명칭
                str종류 = 미니샵
            Case 샵N_명칭
                str종류 = 샵N
            Case 롯데닷컴_명칭
                str종류 = 롯데닷컴
            Case GS홈쇼핑_명칭
                str종류 = GS홈쇼핑
            Case 디앤샵_명칭
                str종류 = 디앤샵
            ' Both this spelling and the 롯데I몰 spelling below resolve to code 롯데아이몰 ("15").
            Case 롯데아이몰_명칭
                str종류 = 롯데아이몰
            ' This alias shares "15" with the line above. get종류명("15") returns "롯데I몰", so "롯데아이몰"
            ' → "15" → "롯데I몰" is the round trip.
            Case 롯데I몰_명칭
                str종류 = 롯데아이몰
            ' CJ홈쇼핑_명칭 holds "CJ홈쇼핑아이몰", so that full string, not "CJ홈쇼핑", is what returns "16".
            Case CJ홈쇼핑_명칭
                str종류 = CJ홈쇼핑
            Case AK몰_명칭
                str종류 = AK몰
            Case 고도몰_명칭
                str종류 = 고도몰
            Case 현대H몰_명칭
                str종류 = 현대H몰
            ' The M-prefixed block starts here, with "이마트" giving "M1". It runs through 카페24 at
            ' "M5".
            Case 이마트_명칭
                str종류 = 이마트
            Case 신세계_명칭
                str종류 = 신세계
            Case CJMall_명칭
                str종류 = CJMall
            Case GSshop_명칭
                str종류 = GSshop
            Case 카페24_명칭
                str종류 = 카페24
            Case 오픈마켓사용자_명칭
                str종류 = 오픈마켓사용자
            Case 플레이오토_명칭
                str종류 = 플레이오토
            Case 위메이크프라이스_명칭
                str종류 = 위메이크프라이스
            ' "위메프" is an alternate spelling that shares "22" with "위메이크프라이스". The reverse lookup
            ' gives back "위메프".
            Case 위메프_명칭
                str종류 = 위메이크프라이스
            Case 쿠팡_명칭
                str종류 = 쿠팡
            Case 티켓몬스터_명칭
                str종류 = 티켓몬스터
            ' "티몬" likewise shares "24" with "티켓몬스터", and get종류명("24") returns "티몬".
            Case 티몬_명칭
                str종류 = 티켓몬스터
            Case 스토어팜_명칭
                str종류 = 스토어팜
            Case 그루폰_명칭
                str종류 = 그루폰
            Case 이셀러스_명칭
                str종류 = 이셀러스
            Case 이셀러스2_명칭
                str종류 = 이셀러스2
            ' The two-digit block "31" to "77" starts here and has no missing values; e.g.
            ' "다나와조립PC" returns "32".
            Case 다나와PC_명칭
                str종류 = 다나와PC
            Case 다나와조립PC_명칭
                str종류 = 다나와조립PC
            Case 가상온라인견적_명칭
                str종류 = 가상온라인견적
            ' The bare "특가몰" matches nothing. Only the bracketed forms resolve, to "34" for card
            ' and "35" for 무통장.
            Case 특가몰카드_명칭
                str종류 = 특가몰카드
            Case 특가몰무통장_명칭
                str종류 = 특가몰무통장
            Case 다나와연동몰카드_명칭
                str종류 = 다나와연동몰카드
            Case 다나와연동몰무통장_명칭
                str종류 = 다나와연동몰무통장
            Case 다나와연동몰부분보증카드_명칭
                str종류 = 다나와연동몰부분보증카드
            Case 다나와연동몰부분보증무통장_명칭
                str종류 = 다나와연동몰부분보증무통장
            Case 다나와연동몰전체보증카드_명칭
                str종류 = 다나와연동몰전체보증카드
            Case 다나와연동몰전체보증무통장_명칭
                str종류 = 다나와연동몰전체보증무통장
            Case 다나와추천PC카드_명칭
                str종류 = 다나와추천PC카드
            Case 다나와추천PC가상계좌_명칭
                str종류 = 다나와추천PC가상계좌
            Case 네티즌추천PC카드_명칭
                str종류 = 네티즌추천PC카드
            Case 네티즌추천PC가상계좌_명칭
                str종류 = 네티즌추천PC가상계좌
            Case 다나와표준PC카드_명칭
                str종류 = 다나와표준PC카드
            Case 다나와표준PC가상계좌_명칭
                str종류 = 다나와표준PC가상계좌
            Case 조립브랜드PC카드_명칭
                str종류 = 조립브랜드PC카드
            Case 조립브랜드PC가상계좌_명칭
                str종류 = 조립브랜드PC가상계좌
            Case 얼티메이트PC카드_명칭
                str종류 = 얼티메이트PC카드
            Case 얼티메이트PC가상계좌_명칭
                str종류 = 얼티메이트PC가상계좌
            Case PC구매신청카드_명칭
                str종류 = PC구매신청카드
            Case PC구매신청가상계좌_명칭
                str종류 = PC구매신청가상계좌
            Case PC구매상담카드_명칭
                str종류 = PC구매상담카드
            Case PC구매상담가상계좌_명칭
                str종류 = PC구매상담가상계좌
            Case 방문설치카드_명칭
                str종류 = 방문설치카드
            Case 방문설치가상계좌_명칭
                str종류 = 방문설치가상계좌
            Case 멀쩡한중고PC카드_명칭
                str종류 = 멀쩡한중고PC카드
            Case 멀쩡한중고PC가상계좌_명칭
                str종류 = 멀쩡한중고PC가상계좌
            Case 디어비즈카드_명칭
                str종류 = 디어비즈카드
            Case 디어비즈무통장_명칭
                str종류 = 디어비즈무통장
            ' 기업용PC has a single Case, for its 가상계좌 name, returning "62".
            Case 기업용PC가상계좌_명칭
                str종류 = 기업용PC가상계좌
            Case 가상온라인견적카드_명칭
                str종류 = 가상온라인견적카드
            Case 가상온라인견적가상계좌_명칭
                str종류 = 가상온라인견적가상계좌
            Case 다나와온라인견적서카드_명칭
                str종류 = 다나와온라인견적서카드
            Case 다나와온라인견적서가상계좌_명칭
                str종류 = 다나와온라인견적서가상계좌
            Case 판매점조립PC카드_명칭
                str종류 = 판매점조립PC카드
            Case 판매점조립PC가상계좌_명칭
                str종류 = 판매점조립PC가상계좌
            Case 다나와미니샵카드_명칭
                str종류 = 다나와미니샵카드
            Case 다나와미니샵가상계좌_명칭
                str종류 = 다나와미니샵가상계좌
            Case 다나와딜러몰가상계좌_명칭
                str종류 = 다나와딜러몰가상계좌
            Case 중고PC가상계좌_명칭
                str종류 = 중고PC가상계좌
            Case 중고PC카드_명칭
                str종류 = 중고PC카드
            Case 중고모니터가상계좌_명칭
                str종류 = 중고모니터가상계좌
            Case 중고모니터카드_명칭
                str종류 = 중고모니터카드
            Case 중고부품가상계좌_명칭
                str종류 = 중고부품가상계좌
            Case 중고부품카드_명칭
                str종류 = 중고부품카드
            ' These names have no suffix and give "80" through "83"; e.g. "이니시스" returns "81".
            Case 데이콤_명칭
                str종류 = 데이콤
            Case 이니시스_명칭
                str종류 = 이니시스
            Case 올더게이트_명칭
                str종류 = 올더게이트
            Case KG모빌리언스_명칭
                str종류 = KG모빌리언스
            ' "온라인쇼핑몰" and "오프라인매장" give "90" and "91". There is no Case for 사용자_명칭 or 사용자_매입_명칭,
            ' so "사용자" and "사용자매입" return an empty string, not "00" or "99".
            Case 온라인쇼핑몰_명칭
                str종류 = 온라인쇼핑몰
            Case 오프라인매장_명칭
                str종류 = 오프라인매장

        End Select

        ' Every branch assigns one of this class's code fields. The result is therefore such a
        ' code or the initial empty string.
        Return str종류
    End Function

    ''' <summary>
    ''' Reverse lookup: compares str종류 with each code field and returns the display name of the
    ''' first equal Case, or "" when none is equal. Codes are strings, so "1" or " 01" does not
    ''' match "01". A numeric value has to be formatted with its leading zero before the call.
    ''' </summary>
    Public Shared Function get종류명(ByVal str종류 As String) As String
        ' Stays empty for any unknown code. That includes "00" (사용자) and "99" (사용자_매입), which have
        ' no Case here.
        Dim str종류명 As String = ""
        ' Every code tested below is distinct, so Case order does not change the result. A Case
        ' added with an already-used code would never be reached, because the first equal Case
        ' wins.
        Select Case str종류
            ' Only the G마켓 field is tested for "01". 지마켓 holds the same value, so get종류명("01")
            ' gives "G마켓".
            Case G마켓
                str종류명 = G마켓_명칭
            Case 옥션
                str종류명 = 옥션_명칭
            Case 십일번가
                str종류명 = 십일번가_명칭
            Case 인터파크
                str종류명 = 인터파크_명칭
            ' "A1" returns "G마켓2" and "B1" below returns "G마켓3". 지마켓2 and 지마켓3 share those codes
            ' and are not tested separately.
            Case G마켓2
                str종류명 = G마켓2_명칭
            Case 옥션2
                str종류명 = 옥션2_명칭
            Case 십일번가2
                str종류명 = 십일번가2_명칭
            Case 인터파크2
                str종류명 = 인터파크2_명칭
            Case G마켓3
                str종류명 = G마켓3_명칭
            Case 옥션3
                str종류명 = 옥션3_명칭
            Case 십일번가3
                str종류명 = 십일번가3_명칭
            Case 인터파크3
                str종류명 = 인터파크3_명칭
            Case 다음
                str종류명 = 다음_명칭
            Case 싸이마켓
                str종류명 = 싸이마켓_명칭
            Case 엠플
                str종류명 = 엠플_명칭
            Case 인팍오픈
                str종류명 = 인팍오픈_명칭
            Case 미니샵
                str종류명 = 미니샵_명칭
            Case 샵N
                str종류명 = 샵N_명칭
            Case 롯데닷컴
                str종류명 = 롯데닷컴_명칭
            Case GS홈쇼핑
                str종류명 = GS홈쇼핑_명칭
            Case 디앤샵
                str종류명 = 디앤샵_명칭
            ' Although the field is 롯데아이몰, code "15" is turned into the 롯데I몰 spelling. get종류
            ' accepts both spellings, so feeding "롯데I몰" back still yields "15".
            Case 롯데아이몰
                str종류명 = 롯데I몰_명칭
            ' "16" gives "CJ홈쇼핑아이몰", the full text stored in CJ홈쇼핑_명칭.
            Case CJ홈쇼핑
                str종류명 = CJ홈쇼핑_명칭
            Case AK몰
                str종류명 = AK몰_명칭
            Case 고도몰
                str종류명 = 고도몰_명칭
            Case 현대H몰
                str종류명 = 현대H몰_명칭
            Case 이마트
                str종류명 = 이마트_명칭
            Case 신세계
                str종류명 = 신세계_명칭
            Case CJMall
                str종류명 = CJMall_명칭
            Case GSshop
                str종류명 = GSshop_명칭
            Case 카페24
                str종류명 = 카페24_명칭
            Case 플레이오토
                str종류명 = 플레이오토_명칭
            ' "22" returns the short alias "위메프" rather than "위메이크프라이스". get종류 maps both to "22",
            ' so the round trip from code back to code holds.
            Case 위메이크프라이스
                str종류명 = 위메프_명칭
            Case 쿠팡
                str종류명 = 쿠팡_명칭
            ' "24" returns the alias "티몬" rather than "티켓몬스터"; get종류("티몬") again gives "24".
            Case 티켓몬스터
                str종류명 = 티몬_명칭
            Case 스토어팜
                str종류명 = 스토어팜_명칭
            Case 그루폰
                str종류명 = 그루폰_명칭
            Case 이셀러스
                str종류명 = 이셀러스_명칭
            Case 이셀러스2
                str종류명 = 이셀러스2_명칭
            Case 다나와PC
                str종류명 = 다나와PC_명칭
            Case 다나와조립PC
                str종류명 = 다나와조립PC_명칭
            Case 가상온라인견적
                str종류명 = 가상온라인견적_명칭
            ' Paired codes come back with different suffixes: "34" gives "특가몰(카드)" and "35" gives
            ' "특가몰(무통장)".
            Case 특가몰카드
                str종류명 = 특가몰카드_명칭
            Case 특가몰무통장
                str종류명 = 특가몰무통장_명칭
            Case 다나와연동몰카드
                str종류명 = 다나와연동몰카드_명칭
            Case 다나와연동몰무통장
                str종류명 = 다나와연동몰무통장_명칭
            Case 다나와연동몰부분보증카드
                str종류명 = 다나와연동몰부분보증카드_명칭
            Case 다나와연동몰부분보증무통장
                str종류명 = 다나와연동몰부분보증무통장_명칭
            Case 다나와연동몰전체보증카드
                str종류명 = 다나와연동몰전체보증카드_명칭
            Case 다나와연동몰전체보증무통장
                str종류명 = 다나와연동몰전체보증무통장_명칭
            Case 다나와추천PC카드
                str종류명 = 다나와추천PC카드_명칭
            Case 다나와추천PC가상계좌
                str종류명 = 다나와추천PC가상계좌_명칭
            Case 네티즌추천PC카드
                str종류명 = 네티즌추천PC카드_명칭
            Case 네티즌추천PC가상계좌
                str종류명 = 네티즌추천PC가상계좌_명칭
            Case 다나와표준PC카드
                str종류명 = 다나와표준PC카드_명칭
            Case 다나와표준PC가상계좌
                str종류명 = 다나와표준PC가상계좌_명칭
            Case 조립브랜드PC카드
                str종류명 = 조립브랜드PC카드_명칭
            Case 조립브랜드PC가상계좌
                str종류명 = 조립브랜드PC가상계좌_명칭
            Case 얼티메이트PC카드
                str종류명 = 얼티메이트PC카드_명칭
            Case 얼티메이트PC가상계좌
                str종류명 = 얼티메이트PC가상계좌_명칭
            Case PC구매신청카드
                str종류명 = PC구매신청카드_명칭
            Case PC구매신청가상계좌
                str종류명 = PC구매신청가상계좌_명칭
            Case PC구매상담카드
                str종류명 = PC구매상담카드_명칭
            Case PC구매상담가상계좌
                str종류명 = PC구매상담가상계좌_명칭
            Case 방문설치카드
                str종류명 = 방문설치카드_명칭
            Case 방문설치가상계좌
                str종류명 = 방문설치가상계좌_명칭
            Case 멀쩡한중고PC카드
                str종류명 = 멀쩡한중고PC카드_명칭
            Case 멀쩡한중고PC가상계좌
                str종류명 = 멀쩡한중고PC가상계좌_명칭
            Case 디어비즈카드
                str종류명 = 디어비즈카드_명칭
            Case 디어비즈무통장
                str종류명 = 디어비즈무통장_명칭
            ' "62" returns "기업용PC(가상계좌)"; no card code sits beside it.
            Case 기업용PC가상계좌
                str종류명 = 기업용PC가상계좌_명칭
            Case 가상온라인견적카드
                str종류명 = 가상온라인견적카드_명칭
            Case 가상온라인견적가상계좌
                str종류명 = 가상온라인견적가상계좌_명칭
            Case 다나와온라인견적서카드
                str종류명 = 다나와온라인견적서카드_명칭
            Case 다나와온라인견적서가상계좌
                str종류명 = 다나와온라인견적서가상계좌_명칭
            Case 판매점조립PC카드
                str종류명 = 판매점조립PC카드_명칭
            Case 판매점조립PC가상계좌
                str종류명 = 판매점조립PC가상계좌_명칭
            Case 다나와미니샵카드
                str종류명 = 다나와미니샵카드_명칭
            Case 다나와미니샵가상계좌
                str종류명 = 다나와미니샵가상계좌_명칭
            Case 다나와딜러몰가상계좌
                str종류명 = 다나와딜러몰가상계좌_명칭
            ' "72" gives "중고PC(가상계좌)" and "73" gives "중고PC(카드)", with the card code as the higher
            ' number.
            Case 중고PC가상계좌
                str종류명 = 중고PC가상계좌_명칭
            Case 중고PC카드
                str종류명 = 중고PC카드_명칭
            Case 중고모니터가상계좌
                str종류명 = 중고모니터가상계좌_명칭
            Case 중고모니터카드
                str종류명 = 중고모니터카드_명칭
            Case 중고부품가상계좌
                str종류명 = 중고부품가상계좌_명칭
            Case 중고부품카드
                str종류명 = 중고부품카드_명칭
            ' "80" through "83" return names without any bracketed suffix.
            Case 데이콤
                str종류명 = 데이콤_명칭
            Case 이니시스
                str종류명 = 이니시스_명칭
            Case 올더게이트
                str종류명 = 올더게이트_명칭
            Case KG모빌리언스
                str종류명 = KG모빌리언스_명칭
            ' 오픈마켓사용자 ("11") is tested near the end rather than between "10" and "12". With no
            ' repeated codes, its position has no effect.
            Case 오픈마켓사용자
                str종류명 = 오픈마켓사용자_명칭
            Case 온라인쇼핑몰
                str종류명 = 온라인쇼핑몰_명칭
            ' "91" returns "오프라인매장". A code that appears in no Case, such as "20", "29" or "84",
            ' leaves the result empty.
            Case 오프라인매장
                str종류명 = 오프라인매장_명칭

        End Select

        ' The result is one of the _명칭 values or "". Every name returned here has a Case in get종류,
        ' so get종류(get종류명(code)) gives back the same code for each code listed above.
        Return str종류명
    End Function
End Class
