Imports System.Configuration
Imports System.Windows.Forms
Imports MODGLUPDTBR

''' <summary>
''' Sets the session from App.config and opens the voucher screen.
''' </summary>
Module StartModule
    ''' <summary>
    ''' Every session global must be set before GLUpdtBR is created, because its Load event reads
    ''' them. A key missing from appSettings gives Nothing.
    ''' </summary>
    Sub Main()
        Dim cfg = ConfigurationManager.AppSettings
        sMenudesc = cfg("sMenudesc")
        sCompName = cfg("sCompName")
        sUserId = cfg("sUserId")
        sAccess = cfg("sAccess")
        sBranCode = cfg("sBranCode")
        sFormpara = cfg("sFormpara")
        sLinkDoc = cfg("sLinkDoc")
        dsnCompType = cfg("dsnCompType")
        dsnCompStr = cfg("dsnCompStr")
        ' The title version therefore appears only when the DLL sits beside the executable.
        sComponentPath = Application.StartupPath
        Application.Run(New GLUpdtBR)
    End Sub
End Module
