Namespace Global.ModWebserviceCL
    ' Declared by frmauthoraddeditques for its server calls, which post through HttpWebRequest themselves.
    Public Class clsHttpRequest
    End Class
End Namespace
