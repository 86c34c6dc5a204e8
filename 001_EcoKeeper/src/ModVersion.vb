' Declares the program version number as one public string constant.
Option Explicit On
Module ModVersion
    Public Const GC_VerNo As String = "2.0.1"
End Module
