''' <summary>
''' General-ledger helpers of the voucher screens.
''' </summary>
Public Module GLModule
    ''' <summary>
    ''' The account's balance in the session branch over lines that are not cancelled: debits
    ''' less credits, formatted like the voucher total.
    ''' </summary>
    Public Function GetGLBalance(ByVal acctcode As String) As String
        Dim bal As String = getitem(dsnCompType, dsnCompStr, "select sum(dramount-cramount) from gltran " &
            "where brancode=@p0 and acctcode=@p1 and (iscancel is null or iscancel<=0)", Val(sBranCode), acctcode)
        Return Format(Val(bal), "#,##0.00")
    End Function

    ''' <summary>
    ''' The next voucher number of the branch and type for the month: the yyMM prefix and a
    ''' four-digit running number, so that text order is number order.
    ''' </summary>
    Public Function ChckGLVno(ByVal brancode As String, ByVal vochtype As String, ByVal yyMM As String) As String
        Dim last As String = getitem(dsnCompType, dsnCompStr, "select max(vochno) from glmast " &
            "where brancode=@p0 and vochtype=@p1 and vochno like @p2", Val(brancode), vochtype, yyMM & "____")
        Return yyMM & Format(Val(Mid(last, Len(yyMM) + 1)) + 1, "0000")
    End Function
End Module
