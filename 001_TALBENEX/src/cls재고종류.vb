' Codes and display names for stock kinds, plus codes for stock snapshot categories. cls재고종류 and
' cls재고종류명 use matching member names so a code pairs with its label. The stock kinds are Shared
' fields, while cls재고구분 uses constants.
Imports System.data.odbc

Public Class cls재고종류
    Public Shared 상품 As String = "1"
    Public Shared AS상품 As String = "2"
    Public Shared 데모상품 As String = "3"
    Public Shared 수탁상품 As String = "4"

    Public Shared 데모출고상품 As String = "5"
    Public Shared 위탁출고상품 As String = "6"
End Class
Public Class cls재고종류명
    Public Shared 상품 As String = "상품"
    Public Shared AS상품 As String = "AS상품"
    Public Shared 데모상품 As String = "데모상품"
    Public Shared 수탁상품 As String = "수탁상품"

    Public Shared 데모출고상품 As String = "데모출고상품"
    Public Shared 위탁출고상품 As String = "위탁출고상품"
End Class

Public Class cls재고구분
    Public Const 기초재고 As String = "1"
    Public Const 일마감재고 As String = "2"
    Public Const 월마감재고 As String = "3"
    Public Const 현재고 As String = "4"
End Class
