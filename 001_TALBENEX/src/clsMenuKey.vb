''' <summary>
''' Shared string fields, each pairing a readable Korean name with a four-digit code, so other code
''' can refer to a screen or report code by field name instead of repeating the literal. The fields
''' are shared variables rather than constants, so any code can reassign them at runtime.
''' </summary>
Public Class clsMenuKey
	Public Shared 일결산보고서 = "2510"
	Public Shared 월결산보고서 = "2520"

	Public Shared 상품정보관리 = "6100"
	Public Shared 조립품목관리 = "6160"
	Public Shared 상품재고장 = "4100"
	Public Shared 상품별재고수불부 = "4110"
	Public Shared 상품별입출고집계표 = "4200"
	Public Shared 상품별입출고내역 = "4210"
	Public Shared 상품별매출손익집계표 = "4220"
	Public Shared 상품별월별집계표 = "4230"
	Public Shared 상품별AS집계표 = "4300"
	Public Shared 데모위탁상품집계표 = "4310"
	Public Shared 판매위탁상품집계표 = "4320"
	Public Shared 데모수탁상품재고장 = "4330"
	Public Shared 판매수탁상품재고장 = "4340"
	Public Shared 거래처정보관리 = "5100"
	Public Shared 세금계산서발행내역 = "5210"
	Public Shared 거래처외상잔액 = "5300"
	Public Shared 거래처원장 = "5310"
	Public Shared 거래처별매입매출집계표 = "5600"
	Public Shared 거래처별매출손익집계표 = "5602"
	Public Shared 거래처별매입매출내역 = "5610"
	Public Shared 거래처별월별집계표 = "5640"
	Public Shared 거래처별상품별집계표 = "5700"
	Public Shared 거래처별상품별거래내역 = "5710"
	Public Shared 거래처별위수탁상품집계표 = "5720"
	Public Shared 거래처별상품별AS집계표 = "5800"
	Public Shared 영업사원별거래처외상잔액 = "5330"
	Public Shared 영업사원별매입매출집계표 = "5620"
	Public Shared 영업사원별매출손익집계표 = "5630"
	Public Shared 계정별원장 = "3070"
End Class
