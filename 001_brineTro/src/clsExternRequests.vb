' Declares an empty public class that COM clients create through its ProgId.
Option Compare Text
Option Explicit On
Option Strict On

<System.Runtime.InteropServices.ProgId("clsExternRequests_NET.clsExternRequests")> Public Class clsExternRequests

End Class
