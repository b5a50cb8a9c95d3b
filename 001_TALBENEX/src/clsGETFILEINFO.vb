' Holds one file's program name, version, name, date, install flag and size. The constructor calls
' initData, so a new instance and a reset one get the same defaults.
Option Strict Off
Option Explicit On
Public Class clsGETFILEINFO
	Public PName As String '파일프로그램명
	Public strVersion As String '파일기능버전
	Public FName As String '파일명
	Public strFDate As String '파일날짜
	Public strFlag As String '파일새로설치구분(N:새로설치, R:수정재기동)
  Public FSize As Integer '파일사이즈
  Public Sub New()
    MyBase.New()
    initData()
  End Sub
  Public Sub initData()
    With Me
      .PName = ""
      .strVersion = ""
      .FName = ""
      .strFDate = "0001-01-01"
      .strFlag = ""
      .FSize = 0
    End With
  End Sub
  
End Class
