Option Strict Off
Option Explicit On

Imports System
Imports System.Data

''' <summary>
''' Late-bound COM contract for the calculators. IDispatch clients look members up by name at run
''' time, so renaming or retyping one breaks them without any compile error.
''' </summary>
<Global.System.Runtime.InteropServices.InterfaceType(Global.System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)> _
Public Interface ibinCalc

    Function CalculateDHP() As clsDHPResults
    Function CalculateHRM() As clsHRMResults
    Sub GetHPParameter(ByVal PreCoolSideAsHotSide As Boolean)
    Function getHRHPAirData() As DataTable
    ''' <summary>
    ''' Results come back twice: in the returned DataTable and in the ByRef totals, which the
    ''' implementation can write into the caller's variables. When a client omits Bin, it defaults
    ''' to False.
    ''' </summary>
    Function HRHPBinCalculate(ByRef TotalSavingY As Double, ByRef SNCE As Double, ByRef SNHE As Double, ByRef MSPyOneRunTime As Double, ByRef MSRyOneRunTime As Double, ByRef ReR As Single, ByRef clsDiag As Diag, Optional ByVal Bin As Boolean = False) As DataTable
    Function DHPFixedCalculate(ByVal FixedBTU As Double, ByRef TotalSavingY As Double, ByRef SNCE As Double, ByRef SNHE As Double, ByRef clsDiag As Diag) As DataTable
    Function DHPBinCalculate(ByRef TotalSavingY As Double, ByRef SNCE As Double, ByRef SNHE As Double, ByRef RER As Single, ByRef clsDiag As Diag, Optional ByVal Bin As Boolean = False) As DataTable
    ''' <summary>
    ''' ByRef on a DataRow lets the callee replace the caller's row reference itself, not only
    ''' change its fields.
    ''' </summary>
    Sub HRHPbinEconomic_Cal(ByRef row As DataRow, ByRef TotalSavingY As Double, ByRef SNCE As Double, ByRef SNHE As Double, ByRef MSPy As Double, ByRef MSRy As Double, ByVal Bin As Boolean, ByRef clsDiag As Diag)
    Sub BypassMixAirCalculate(ByRef row As DataRow, ByVal CFMo As Double, ByVal CFMr As Double, ByRef clsDiag As Diag)
    Function BinCalculatePAT(ByVal EV As Integer, ByVal Standard As String) As Double
    Property dhpinputs() As clsDHPInputs
    Property hrminputs() As clsHRMInputs
    Sub InitializeDHP()
    Sub InitializeHRM()

End Interface
