' Plain holder of search criteria as public fields, with no validation.
Option Strict Off
Option Explicit On

Public Class cls계정원장검색조건
	Public 계정분류 As String '계정분류
	Public 계정그룹 As String
	Public 계정코드() As String '계정코드
	Public 차대변구분 As String '대변/차변
	Public 시작일자 As Date '거래기간
	Public 종료일자 As Date
	Public 거래처코드 As String
	Public 검색어 As String
	
	''' <summary>
	''' 계정코드 and both dates stay at their defaults.
	''' </summary>
	Public Sub New()
		MyBase.New()
		계정분류 = ""
		계정그룹 = ""
		거래처코드 = ""
		검색어 = ""
	End Sub
End Class
