''' <summary>
''' The session that the program around this screen sets before it opens GLUpdtBR.
''' </summary>
Public Module SessionModule
    ''' <summary>Folder that holds MODGLUPDTBR.dll; the title shows that file's version.</summary>
    Public sComponentPath As String = ""
    Public sMenudesc As String = ""
    Public sCompName As String = ""
    Public sUserId As String = ""
    ''' <summary>Four 1/0 characters: add, edit, delete, print.</summary>
    Public sAccess As String = ""
    Public sBranCode As String = ""
    ''' <summary>The voucher type: BR, RV, CR, PV, CP, BP or PC.</summary>
    Public sFormpara As String = ""
    ''' <summary>A voucher number to open at start; may be empty.</summary>
    Public sLinkDoc As String = ""
End Module
