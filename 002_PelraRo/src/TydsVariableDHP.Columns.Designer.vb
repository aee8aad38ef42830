Option Strict Off
Option Explicit On

''' <summary>
''' The members of the typed DataSet that its other pieces use and none of them declares: the
''' column fields that tblVariableDHPDataTable.InitClass creates for columns 11 to 177; the Column
''' properties of columns 11 to 121, which like those of columns 122 to 177 return the fields that
''' InitVars binds by column name, so they hold after a Clone or Copy too; and the constructors,
''' events and Column properties of tblDHPTempDataTable.
''' </summary>
Partial Public Class TydsVariableDHP
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblVariableDHPDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblVariableDHPRow)
        
        Private columnRowse As Global.System.Data.DataColumn
        Private columnDensitys As Global.System.Data.DataColumn
        Private columnFHs As Global.System.Data.DataColumn
        Private columnFHe As Global.System.Data.DataColumn
        Private columnFLs As Global.System.Data.DataColumn
        Private columnFLe As Global.System.Data.DataColumn
        Private columnWsi As Global.System.Data.DataColumn
        Private columnMsi As Global.System.Data.DataColumn
        Private columnTDPsi As Global.System.Data.DataColumn
        Private columnCpsi As Global.System.Data.DataColumn
        Private columnWei As Global.System.Data.DataColumn
        Private columnMei As Global.System.Data.DataColumn
        Private columnTDPei As Global.System.Data.DataColumn
        Private columnCpei As Global.System.Data.DataColumn
        Private columnSCFMs As Global.System.Data.DataColumn
        Private columnSCFMe As Global.System.Data.DataColumn
        Private columnSFs As Global.System.Data.DataColumn
        Private columnSFe As Global.System.Data.DataColumn
        Private columnSFPMs As Global.System.Data.DataColumn
        Private columnSFPMe As Global.System.Data.DataColumn
        Private columnTDPp As Global.System.Data.DataColumn
        Private columnSFPMp As Global.System.Data.DataColumn
        Private columnSFPMr As Global.System.Data.DataColumn
        Private columnSCFMp As Global.System.Data.DataColumn
        Private columnFHp As Global.System.Data.DataColumn
        Private columnFLp As Global.System.Data.DataColumn
        Private columnSCFMr As Global.System.Data.DataColumn
        Private columnFHr As Global.System.Data.DataColumn
        Private columnFLr As Global.System.Data.DataColumn
        Private columnCppi As Global.System.Data.DataColumn
        Private columnCpri As Global.System.Data.DataColumn
        Private columnRowsr As Global.System.Data.DataColumn
        Private columnRowsp As Global.System.Data.DataColumn
        Private columnDensityp As Global.System.Data.DataColumn
        Private columnDensityr As Global.System.Data.DataColumn
        Private columnODr As Global.System.Data.DataColumn
        Private columnODp As Global.System.Data.DataColumn
        Private columnDBpo As Global.System.Data.DataColumn
        Private columnFTp As Global.System.Data.DataColumn
        Private columnFTr As Global.System.Data.DataColumn
        Private columnWpo As Global.System.Data.DataColumn
        Private columnQp As Global.System.Data.DataColumn
        Private columnQr As Global.System.Data.DataColumn
        Private columnHro As Global.System.Data.DataColumn
        Private columnHpo As Global.System.Data.DataColumn
        Private columnWp As Global.System.Data.DataColumn
        Private columnWcc As Global.System.Data.DataColumn
        Private columndTp As Global.System.Data.DataColumn
        Private columndTr As Global.System.Data.DataColumn
        Private columnDBro As Global.System.Data.DataColumn
        Private columnWro As Global.System.Data.DataColumn
        Private columnVpo As Global.System.Data.DataColumn
        Private columnVro As Global.System.Data.DataColumn
        Private columnWBpo As Global.System.Data.DataColumn
        Private columnWBro As Global.System.Data.DataColumn
        Private columnRHpo As Global.System.Data.DataColumn
        Private columnRHro As Global.System.Data.DataColumn
        Private columnQcc As Global.System.Data.DataColumn
        Private columnSFp As Global.System.Data.DataColumn
        Private columnSFr As Global.System.Data.DataColumn
        Private columndTcc As Global.System.Data.DataColumn
        Private columnSCFMm As Global.System.Data.DataColumn
        Private columnTransRp As Global.System.Data.DataColumn
        Private columnTransRr As Global.System.Data.DataColumn
        Private columnCalculation As Global.System.Data.DataColumn
        Private columnUnitType As Global.System.Data.DataColumn
        Private columndPr As Global.System.Data.DataColumn
        Private columndPp As Global.System.Data.DataColumn
        Private columnDBso As Global.System.Data.DataColumn
        Private columnWBso As Global.System.Data.DataColumn
        Private columnRHso As Global.System.Data.DataColumn
        Private columnWso As Global.System.Data.DataColumn
        Private columnVso As Global.System.Data.DataColumn
        Private columnHso As Global.System.Data.DataColumn
        Private columnSupplyDeltP As Global.System.Data.DataColumn
        Private columnSupplyHeatTransfered As Global.System.Data.DataColumn
        Private columnSupplyDeltT As Global.System.Data.DataColumn
        Private columnSupplyTransRation As Global.System.Data.DataColumn
        Private columnSupplyCondensation As Global.System.Data.DataColumn
        Private columnDBeo As Global.System.Data.DataColumn
        Private columnWBeo As Global.System.Data.DataColumn
        Private columnRHeo As Global.System.Data.DataColumn
        Private columnWeo As Global.System.Data.DataColumn
        Private columnVeo As Global.System.Data.DataColumn
        Private columnHeo As Global.System.Data.DataColumn
        Private columnExhaustDeltP As Global.System.Data.DataColumn
        Private columnExhaustHeatTransfered As Global.System.Data.DataColumn
        Private columnExhaustDeltT As Global.System.Data.DataColumn
        Private columnExhaustTransRation As Global.System.Data.DataColumn
        Private columnExhaustCondensation As Global.System.Data.DataColumn
        Private columnInputFC As Global.System.Data.DataColumn
        Private columnVsi As Global.System.Data.DataColumn
        Private columnHsi As Global.System.Data.DataColumn
        Private columnVei As Global.System.Data.DataColumn
        Private columnHei As Global.System.Data.DataColumn
        Private columnDBo As Global.System.Data.DataColumn
        Private columnWBo As Global.System.Data.DataColumn
        Private columnRHo As Global.System.Data.DataColumn
        Private columnCFMr As Global.System.Data.DataColumn
        Private columnDBr As Global.System.Data.DataColumn
        Private columnWBr As Global.System.Data.DataColumn
        Private columnRHr As Global.System.Data.DataColumn
        Private columnElevation As Global.System.Data.DataColumn
        Private columnoptAirStandard As Global.System.Data.DataColumn
        Private columnCFMl As Global.System.Data.DataColumn
        Private columnTDPri As Global.System.Data.DataColumn
        Private columnWo As Global.System.Data.DataColumn
        Private columnMo As Global.System.Data.DataColumn
        Private columnHo As Global.System.Data.DataColumn
        Private columnTDPo As Global.System.Data.DataColumn
        Private columnCPo As Global.System.Data.DataColumn
        Private columnWr As Global.System.Data.DataColumn
        Private columnVr As Global.System.Data.DataColumn
        Private columnMr As Global.System.Data.DataColumn
        Private columnTDPr As Global.System.Data.DataColumn
        Private columnHr As Global.System.Data.DataColumn
        Private columnVri As Global.System.Data.DataColumn
        Private columnCpr As Global.System.Data.DataColumn
        Private columnDBl As Global.System.Data.DataColumn
        Private columnWBl As Global.System.Data.DataColumn
        Private columnWl As Global.System.Data.DataColumn
        Private columnVl As Global.System.Data.DataColumn
        Private columnHl As Global.System.Data.DataColumn
        Private columnMl As Global.System.Data.DataColumn
        Private columnTDPl As Global.System.Data.DataColumn
        Private columnRHl As Global.System.Data.DataColumn
        Private columnCpl As Global.System.Data.DataColumn
        Private columnWBpi As Global.System.Data.DataColumn
        Private columnRHpi As Global.System.Data.DataColumn
        Private columnWpi As Global.System.Data.DataColumn
        Private columnHpi As Global.System.Data.DataColumn
        Private columnVpi As Global.System.Data.DataColumn
        Private columnDBpi As Global.System.Data.DataColumn
        Private columnDBri As Global.System.Data.DataColumn
        Private columnWBri As Global.System.Data.DataColumn
        Private columnRHri As Global.System.Data.DataColumn
        Private columnWri As Global.System.Data.DataColumn
        Private columnHri As Global.System.Data.DataColumn
        Private columnVo As Global.System.Data.DataColumn
        Private columnCFMo As Global.System.Data.DataColumn
        Private columnPrecoolHotSide As Global.System.Data.DataColumn
        Private columnStandard As Global.System.Data.DataColumn
        Private columnStandardRate As Global.System.Data.DataColumn
        Private columnRefrigerantID As Global.System.Data.DataColumn
        Private columnModelID As Global.System.Data.DataColumn
        Private columneer As Global.System.Data.DataColumn
        Private columncostele As Global.System.Data.DataColumn
        Private columncostgas As Global.System.Data.DataColumn
        Private columncostbtuh As Global.System.Data.DataColumn
        Private columncostActon As Global.System.Data.DataColumn
        Private columnert As Global.System.Data.DataColumn
        Private columnburnereff As Global.System.Data.DataColumn
        Private columnmotoreff As Global.System.Data.DataColumn
        Private columnfaneff As Global.System.Data.DataColumn
        Private columnhpinstallasretrofit As Global.System.Data.DataColumn
        Private columnESP As Global.System.Data.DataColumn
        Private columnESR As Global.System.Data.DataColumn
        Private columnMSPH As Global.System.Data.DataColumn
        Private columnMSPy As Global.System.Data.DataColumn
        Private columnMSRH As Global.System.Data.DataColumn
        Private columnMSRy As Global.System.Data.DataColumn
        Private columnRuntime As Global.System.Data.DataColumn
        Private columnCostFanH As Global.System.Data.DataColumn
        Private columnCostFany As Global.System.Data.DataColumn
        Private columnTotalSavingY As Global.System.Data.DataColumn
        Private columnSNCE As Global.System.Data.DataColumn
        Private columnSNHE As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property RowseColumn() As Global.System.Data.DataColumn
            Get
                Return Me.sz
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property DensitysColumn() As Global.System.Data.DataColumn
            Get
                Return Me.B0AAA
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property FHsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.C0AA0
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property FHeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.ta
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property FLsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.tb
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property FLeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.tc
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property WsiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.td
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property MsiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.te
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property TDPsiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.tf
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property CpsiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.tg
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property WeiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.th
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property MeiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.ti
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property TDPeiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.tj
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property CpeiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.B1AAA
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property SCFMsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.C1AA0
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property SCFMeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.tk
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property SFsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.tl
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property SFeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.tm
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property SFPMsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.tn
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property SFPMeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.[to]
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property TDPpColumn() As Global.System.Data.DataColumn
            Get
                Return Me.tp
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property SFPMpColumn() As Global.System.Data.DataColumn
            Get
                Return Me.tq
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property SFPMrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.tr
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property SCFMpColumn() As Global.System.Data.DataColumn
            Get
                Return Me.ts
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property FHpColumn() As Global.System.Data.DataColumn
            Get
                Return Me.tt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property FLpColumn() As Global.System.Data.DataColumn
            Get
                Return Me.B2AAA
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property SCFMrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.C2AA0
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property FHrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.tu
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property FLrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.tv
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property CppiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.tw
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property CpriColumn() As Global.System.Data.DataColumn
            Get
                Return Me.tx
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property RowsrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.ty
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property RowspColumn() As Global.System.Data.DataColumn
            Get
                Return Me.tz
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property DensitypColumn() As Global.System.Data.DataColumn
            Get
                Return Me.ua
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property DensityrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.ub
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ODrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.uc
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ODpColumn() As Global.System.Data.DataColumn
            Get
                Return Me.ud
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property DBpoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.B3AAA
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property FTpColumn() As Global.System.Data.DataColumn
            Get
                Return Me.C3AA0
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property FTrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.ue
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property WpoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.uf
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property QpColumn() As Global.System.Data.DataColumn
            Get
                Return Me.ug
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property QrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.uh
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property HroColumn() As Global.System.Data.DataColumn
            Get
                Return Me.ui
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property HpoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.uj
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property WpColumn() As Global.System.Data.DataColumn
            Get
                Return Me.uk
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property WccColumn() As Global.System.Data.DataColumn
            Get
                Return Me.ul
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property dTpColumn() As Global.System.Data.DataColumn
            Get
                Return Me.um
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property dTrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.un
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property DBroColumn() As Global.System.Data.DataColumn
            Get
                Return Me.B4AAA
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property WroColumn() As Global.System.Data.DataColumn
            Get
                Return Me.C4AA0
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property VpoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.uo
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property VroColumn() As Global.System.Data.DataColumn
            Get
                Return Me.up
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property WBpoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.uq
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property WBroColumn() As Global.System.Data.DataColumn
            Get
                Return Me.ur
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property RHpoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.us
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property RHroColumn() As Global.System.Data.DataColumn
            Get
                Return Me.ut
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property QccColumn() As Global.System.Data.DataColumn
            Get
                Return Me.uu
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property SFpColumn() As Global.System.Data.DataColumn
            Get
                Return Me.uv
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property SFrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.uw
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property dTccColumn() As Global.System.Data.DataColumn
            Get
                Return Me.ux
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property SCFMmColumn() As Global.System.Data.DataColumn
            Get
                Return Me.B5AAA
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property TransRpColumn() As Global.System.Data.DataColumn
            Get
                Return Me.C5AA0
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property TransRrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.uy
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property CalculationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.uz
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property UnitTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.va
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property dPrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.vb
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property dPpColumn() As Global.System.Data.DataColumn
            Get
                Return Me.vc
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property DBsoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.vd
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property WBsoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.ve
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property RHsoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.vf
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property WsoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.vg
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property VsoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.vh
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property HsoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.B6AAA
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property SupplyDeltPColumn() As Global.System.Data.DataColumn
            Get
                Return Me.C6AA0
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property SupplyHeatTransferedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.vi
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property SupplyDeltTColumn() As Global.System.Data.DataColumn
            Get
                Return Me.vj
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property SupplyTransRationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.vk
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property SupplyCondensationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.vl
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property DBeoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.vm
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property WBeoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.vn
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property RHeoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.vo
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property WeoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.vp
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property VeoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.vq
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property HeoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.vr
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ExhaustDeltPColumn() As Global.System.Data.DataColumn
            Get
                Return Me.B7AAA
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ExhaustHeatTransferedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.C7AA0
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ExhaustDeltTColumn() As Global.System.Data.DataColumn
            Get
                Return Me.vs
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ExhaustTransRationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.vt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ExhaustCondensationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.vu
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property InputFCColumn() As Global.System.Data.DataColumn
            Get
                Return Me.vv
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property VsiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.vw
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property HsiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.vx
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property VeiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.vy
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property HeiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.vz
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property DBoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.wa
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property WBoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.wb
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property RHoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.B8AAA
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property CFMrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.C8AA0
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property DBrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.wc
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property WBrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.wd
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property RHrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.we
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ElevationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.wf
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property optAirStandardColumn() As Global.System.Data.DataColumn
            Get
                Return Me.wg
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property CFMlColumn() As Global.System.Data.DataColumn
            Get
                Return Me.wh
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property TDPriColumn() As Global.System.Data.DataColumn
            Get
                Return Me.wi
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property WoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.wj
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property MoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.wk
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property HoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.wl
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property TDPoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.B9AAA
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property CPoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.C9AA0
            End Get
        End Property
        
    End Class
    
    Partial Public Class tblDHPTempDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblDHPTempRow)
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblDHPTempRowChanging As tblDHPTempRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblDHPTempRowChanged As tblDHPTempRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblDHPTempRowDeleting As tblDHPTempRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblDHPTempRowDeleted As tblDHPTempRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "tblDHPTemp"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property RunTimeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRunTime
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property DBoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDBo
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property WBoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnWBo
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property RHoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRHo
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property WoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnWo
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property VoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVo
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property HoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHo
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property MoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMo
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property TDPoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTDPo
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property CpoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCpo
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property CFMoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCFMo
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property DBrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDBr
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property WbrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnWbr
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property RHrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRHr
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property WrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnWr
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property VrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVr
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property HrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHr
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property MrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMr
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property TDPrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTDPr
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property CprColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCpr
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property SCFMrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSCFMr
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property SCFMmColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSCFMm
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property VriColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVri
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property TAColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTA
            End Get
        End Property
        
    End Class
End Class
