' Slip-type codes of one or two characters, with matching display names, a helper that builds
' short summary text, and DDL for the slip-type table. create전표종류 first checks connectivity
' through g_canDoQuery and prepares a command with setodbcCmd. It then issues CREATE TABLE using
' MySQL or identity-column syntax and releases the command with resetodbcCmd.
Imports System.data.odbc
Public Class cls전표종류
    ''' <summary>
    ''' Table name used by create전표종류.
    ''' </summary>
    Public Shared TBLNAME_전표종류 As String = "전표종류"

    Public Shared 입금 As String = "1"
    Public Shared 출금 As String = "2"
    Public Shared 매입 As String = "3"
    Public Shared 매출 As String = "4"
    Public Shared 대체 As String = "5"

    Public Shared AS입고 As String = "6"
    Public Shared AS출고 As String = "7"
    Public Shared AS교체 As String = "8"
    Public Shared AS선출고 As String = "9"

    Public Shared 데모수탁 As String = "A"
    Public Shared 데모위탁 As String = "B"
    Public Shared 판매수탁 As String = "C"
    Public Shared 판매위탁 As String = "D"

    ''' <summary>
    ''' Two-character codes still fit the VARCHAR(2) 전표종류 column created below.
    ''' </summary>
    Public Shared 재고조정 As String = "99"
    Public Shared 계좌이체 As String = "22"
    Public Shared 재고이동 As String = "33"
    Public Shared 자체소모 As String = "34"
    Public Shared 정상품전환 As String = "77"

    Public Shared 외상잔액확인 As String = "44"

    Public Shared 사업장입고 As String = "A3"
    Public Shared 사업장출고 As String = "A4"

    Public Shared 견적서 As String = "Q1"
    Public Shared 수주서 As String = "S1"
    Public Shared 발주서 As String = "B1"




    ''' <summary>
    ''' 입금, 출금 and 대체 give an empty string. Other types give the optional 품목형태 plus a space, then
    ''' the name from cls전표.get전표종류명. For example, 품목형태 "AS" with 매출 ("4") yields "AS " followed by
    ''' that name. A whitespace-only 품목형태 adds nothing.
    ''' </summary>
    Public Shared Function getSimple적요(ByVal str전표종류 As String, Optional ByVal str품목형태 As String = "") As String
        getSimple적요 = ""
        Select Case str전표종류
            Case 입금, 출금, 대체 : Exit Function
        End Select

        getSimple적요 = ""
        If Trim(str품목형태) <> "" Then
            getSimple적요 = str품목형태 & " "
        End If
        getSimple적요 &= cls전표.get전표종류명(str전표종류)
    End Function


    ''' <summary>
    ''' Returns False only when g_canDoQuery fails; that path shows a message and returns before
    ''' resetodbcCmd. Any exception from building or running the statement is swallowed, and the
    ''' result stays True.
    ''' </summary>
    Public Shared Function create전표종류(ByVal scrid As String) As Boolean
        create전표종류 = True
        Dim cmd As OdbcCommand
        Dim Rd As OdbcDataReader

        Try
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            Call setodbcCmd(cmd, Rd)

            Dim str As String = "CREATE TABLE " & TBLNAME_전표종류
            str &= "("
            ' Only DB종류 "MYSQL" uses AUTO_INCREMENT. Every other value gets IDENTITY(1,1).
            If g_작업환경.DB종류 = "MYSQL" Then
                str &= "ID           INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                str &= "ID          INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            str &= "전표종류        VARCHAR (2) NOT NULL DEFAULT '',"
            str &= "전표종류명      VARCHAR (32) NULL ,"
            str &= "수정가능여부    VARCHAR (1) NULL ,"
            str &= "차대변구분      VARCHAR (1) NULL ,"
            str &= "입출금구분      VARCHAR (1) NULL ,"
            str &= "폐기여부        VARCHAR (1) NULL DEFAULT 'N',"

            ' The code itself is the primary key, so inserting a duplicate code fails, while ID
            ' only has to stay unique.
            str &= "CONSTRAINT PK_전표종류 PRIMARY KEY (전표종류),"
            str &= "CONSTRAINT U1_전표종류 UNIQUE (ID)"
            ' g_strCHARSET is appended after the closing parenthesis as a table-option suffix.
            str &= ") " & g_strCHARSET
            cmd.CommandText = str
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        ' Runs whether the statement succeeded or threw.
        resetodbcCmd(cmd, Rd)
    End Function
End Class
''' <summary>
''' Member names mirror cls전표종류 so a code can be paired with its label by name.
''' </summary>
Public Class cls전표종류명
    Public Shared 입금 As String = "입금"
    Public Shared 출금 As String = "출금"
    Public Shared 매입 As String = "매입"
    Public Shared 매출 As String = "매출"
    Public Shared 대체 As String = "대체"

    Public Shared AS입고 As String = "A/S입고"
    Public Shared AS출고 As String = "A/S출고"
    Public Shared AS교체 As String = "A/S교체"
    Public Shared AS선출고 As String = "A/S선출고"

    Public Shared 데모수탁 As String = "데모수탁"
    Public Shared 데모위탁 As String = "데모위탁"
    Public Shared 판매수탁 As String = "판매수탁"
    Public Shared 판매위탁 As String = "판매위탁"


    Public Shared 재고조정 As String = "재고조정"
    Public Shared 계좌이체 As String = "계좌이체"
    Public Shared 재고이동 As String = "재고이동"
    Public Shared 자체소모 As String = "자체소모"
    Public Shared 정상품전환 As String = "정상품전환"

    Public Shared 사업장입고 As String = "사업장입고"
    Public Shared 사업장출고 As String = "사업장출고"

    Public Shared 견적서 As String = "견적서"
    Public Shared 외상잔액확인 As String = "외상잔액확인"
End Class
