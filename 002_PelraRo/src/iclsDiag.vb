Option Strict Off
Option Explicit On
Imports System
''' <summary>
''' Diagnostic record bound through IDispatch; every field is a String, so error text, location and
''' any SQL arrive as plain text.
''' </summary>
<Global.System.Runtime.InteropServices.InterfaceType(Global.System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)> _
Public Interface iclsDiag
    Property Errors() As String
    Property Page() As String
    Property Method() As String
    Property ProjectID() As String
    Property LineID() As String
    Property SQL() As String
End Interface
