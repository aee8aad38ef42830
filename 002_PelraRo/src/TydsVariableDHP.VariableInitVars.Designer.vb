Option Strict Off
Option Explicit On

Partial Public Class TydsVariableDHP
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblVariableDHPDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblVariableDHPRow)
        
        Private CAAA0 As Global.System.Data.DataColumn
        
        Private sq As Global.System.Data.DataColumn
        
        Private sr As Global.System.Data.DataColumn
        
        Private ss As Global.System.Data.DataColumn
        
        Private st As Global.System.Data.DataColumn
        
        Private su As Global.System.Data.DataColumn
        
        Private sv As Global.System.Data.DataColumn
        
        Private sw As Global.System.Data.DataColumn
        
        Private sx As Global.System.Data.DataColumn
        
        Private sy As Global.System.Data.DataColumn
        
        Private sz As Global.System.Data.DataColumn
        
        Private B0AAA As Global.System.Data.DataColumn
        
        Private C0AA0 As Global.System.Data.DataColumn
        
        Private ta As Global.System.Data.DataColumn
        
        Private tb As Global.System.Data.DataColumn
        
        Private tc As Global.System.Data.DataColumn
        
        Private td As Global.System.Data.DataColumn
        
        Private te As Global.System.Data.DataColumn
        
        Private tf As Global.System.Data.DataColumn
        
        Private tg As Global.System.Data.DataColumn
        
        Private th As Global.System.Data.DataColumn
        
        Private ti As Global.System.Data.DataColumn
        
        Private tj As Global.System.Data.DataColumn
        
        Private B1AAA As Global.System.Data.DataColumn
        
        Private C1AA0 As Global.System.Data.DataColumn
        
        Private tk As Global.System.Data.DataColumn
        
        Private tl As Global.System.Data.DataColumn
        
        Private tm As Global.System.Data.DataColumn
        
        Private tn As Global.System.Data.DataColumn
        
        Private [to] As Global.System.Data.DataColumn
        
        Private tp As Global.System.Data.DataColumn
        
        Private tq As Global.System.Data.DataColumn
        
        Private tr As Global.System.Data.DataColumn
        
        Private ts As Global.System.Data.DataColumn
        
        Private tt As Global.System.Data.DataColumn
        
        Private B2AAA As Global.System.Data.DataColumn
        
        Private C2AA0 As Global.System.Data.DataColumn
        
        Private tu As Global.System.Data.DataColumn
        
        Private tv As Global.System.Data.DataColumn
        
        Private tw As Global.System.Data.DataColumn
        
        Private tx As Global.System.Data.DataColumn
        
        Private ty As Global.System.Data.DataColumn
        
        Private tz As Global.System.Data.DataColumn
        
        Private ua As Global.System.Data.DataColumn
        
        Private ub As Global.System.Data.DataColumn
        
        Private uc As Global.System.Data.DataColumn
        
        Private ud As Global.System.Data.DataColumn
        
        Private B3AAA As Global.System.Data.DataColumn
        
        Private C3AA0 As Global.System.Data.DataColumn
        
        Private ue As Global.System.Data.DataColumn
        
        Private uf As Global.System.Data.DataColumn
        
        Private ug As Global.System.Data.DataColumn
        
        Private uh As Global.System.Data.DataColumn
        
        Private ui As Global.System.Data.DataColumn
        
        Private uj As Global.System.Data.DataColumn
        
        Private uk As Global.System.Data.DataColumn
        
        Private ul As Global.System.Data.DataColumn
        
        Private um As Global.System.Data.DataColumn
        
        Private un As Global.System.Data.DataColumn
        
        Private B4AAA As Global.System.Data.DataColumn
        
        Private C4AA0 As Global.System.Data.DataColumn
        
        Private uo As Global.System.Data.DataColumn
        
        Private up As Global.System.Data.DataColumn
        
        Private uq As Global.System.Data.DataColumn
        
        Private ur As Global.System.Data.DataColumn
        
        Private us As Global.System.Data.DataColumn
        
        Private ut As Global.System.Data.DataColumn
        
        Private uu As Global.System.Data.DataColumn
        
        Private uv As Global.System.Data.DataColumn
        
        Private uw As Global.System.Data.DataColumn
        
        Private ux As Global.System.Data.DataColumn
        
        Private B5AAA As Global.System.Data.DataColumn
        
        Private C5AA0 As Global.System.Data.DataColumn
        
        Private uy As Global.System.Data.DataColumn
        
        Private uz As Global.System.Data.DataColumn
        
        Private va As Global.System.Data.DataColumn
        
        Private vb As Global.System.Data.DataColumn
        
        Private vc As Global.System.Data.DataColumn
        
        Private vd As Global.System.Data.DataColumn
        
        Private ve As Global.System.Data.DataColumn
        
        Private vf As Global.System.Data.DataColumn
        
        Private vg As Global.System.Data.DataColumn
        
        Private vh As Global.System.Data.DataColumn
        
        Private B6AAA As Global.System.Data.DataColumn
        
        Private C6AA0 As Global.System.Data.DataColumn
        
        Private vi As Global.System.Data.DataColumn
        
        Private vj As Global.System.Data.DataColumn
        
        Private vk As Global.System.Data.DataColumn
        
        Private vl As Global.System.Data.DataColumn
        
        Private vm As Global.System.Data.DataColumn
        
        Private vn As Global.System.Data.DataColumn
        
        Private vo As Global.System.Data.DataColumn
        
        Private vp As Global.System.Data.DataColumn
        
        Private vq As Global.System.Data.DataColumn
        
        Private vr As Global.System.Data.DataColumn
        
        Private B7AAA As Global.System.Data.DataColumn
        
        Private C7AA0 As Global.System.Data.DataColumn
        
        Private vs As Global.System.Data.DataColumn
        
        Private vt As Global.System.Data.DataColumn
        
        Private vu As Global.System.Data.DataColumn
        
        Private vv As Global.System.Data.DataColumn
        
        Private vw As Global.System.Data.DataColumn
        
        Private vx As Global.System.Data.DataColumn
        
        Private vy As Global.System.Data.DataColumn
        
        Private vz As Global.System.Data.DataColumn
        
        Private wa As Global.System.Data.DataColumn
        
        Private wb As Global.System.Data.DataColumn
        
        Private B8AAA As Global.System.Data.DataColumn
        
        Private C8AA0 As Global.System.Data.DataColumn
        
        Private wc As Global.System.Data.DataColumn
        
        Private wd As Global.System.Data.DataColumn
        
        Private we As Global.System.Data.DataColumn
        
        Private wf As Global.System.Data.DataColumn
        
        Private wg As Global.System.Data.DataColumn
        
        Private wh As Global.System.Data.DataColumn
        
        Private wi As Global.System.Data.DataColumn
        
        Private wj As Global.System.Data.DataColumn
        
        Private wk As Global.System.Data.DataColumn
        
        Private wl As Global.System.Data.DataColumn
        
        Private B9AAA As Global.System.Data.DataColumn
        
        Private C9AA0 As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnCFMs = MyBase.Columns("CFMs")
            Me.columnDBsi = MyBase.Columns("DBsi")
            Me.columnWBsi = MyBase.Columns("WBsi")
            Me.columnRHsi = MyBase.Columns("RHsi")
            Me.columnCFMe = MyBase.Columns("CFMe")
            Me.columnDBei = MyBase.Columns("DBei")
            Me.columnWBei = MyBase.Columns("WBei")
            Me.columnRHei = MyBase.Columns("RHei")
            Me.columnODs = MyBase.Columns("ODs")
            Me.columnRowss = MyBase.Columns("Rowss")
            Me.CAAA0 = MyBase.Columns("CFMs")
            Me.sq = MyBase.Columns("DBsi")
            Me.sr = MyBase.Columns("WBsi")
            Me.ss = MyBase.Columns("RHsi")
            Me.st = MyBase.Columns("CFMe")
            Me.su = MyBase.Columns("DBei")
            Me.sv = MyBase.Columns("WBei")
            Me.sw = MyBase.Columns("RHei")
            Me.sx = MyBase.Columns("ODs")
            Me.sy = MyBase.Columns("Rowss")
            Me.sz = MyBase.Columns("Rowse")
            Me.B0AAA = MyBase.Columns("Densitys")
            Me.C0AA0 = MyBase.Columns("FHs")
            Me.ta = MyBase.Columns("FHe")
            Me.tb = MyBase.Columns("FLs")
            Me.tc = MyBase.Columns("FLe")
            Me.td = MyBase.Columns("Wsi")
            Me.te = MyBase.Columns("Msi")
            Me.tf = MyBase.Columns("TDPsi")
            Me.tg = MyBase.Columns("Cpsi")
            Me.th = MyBase.Columns("Wei")
            Me.ti = MyBase.Columns("Mei")
            Me.tj = MyBase.Columns("TDPei")
            Me.B1AAA = MyBase.Columns("Cpei")
            Me.C1AA0 = MyBase.Columns("SCFMs")
            Me.tk = MyBase.Columns("SCFMe")
            Me.tl = MyBase.Columns("SFs")
            Me.tm = MyBase.Columns("SFe")
            Me.tn = MyBase.Columns("SFPMs")
            Me.[to] = MyBase.Columns("SFPMe")
            Me.tp = MyBase.Columns("TDPp")
            Me.tq = MyBase.Columns("SFPMp")
            Me.tr = MyBase.Columns("SFPMr")
            Me.ts = MyBase.Columns("SCFMp")
            Me.tt = MyBase.Columns("FHp")
            Me.B2AAA = MyBase.Columns("FLp")
            Me.C2AA0 = MyBase.Columns("SCFMr")
            Me.tu = MyBase.Columns("FHr")
            Me.tv = MyBase.Columns("FLr")
            Me.tw = MyBase.Columns("Cppi")
            Me.tx = MyBase.Columns("Cpri")
            Me.ty = MyBase.Columns("Rowsr")
            Me.tz = MyBase.Columns("Rowsp")
            Me.ua = MyBase.Columns("Densityp")
            Me.ub = MyBase.Columns("Densityr")
            Me.uc = MyBase.Columns("ODr")
            Me.ud = MyBase.Columns("ODp")
            Me.B3AAA = MyBase.Columns("DBpo")
            Me.C3AA0 = MyBase.Columns("FTp")
            Me.ue = MyBase.Columns("FTr")
            Me.uf = MyBase.Columns("Wpo")
            Me.ug = MyBase.Columns("Qp")
            Me.uh = MyBase.Columns("Qr")
            Me.ui = MyBase.Columns("Hro")
            Me.uj = MyBase.Columns("Hpo")
            Me.uk = MyBase.Columns("Wp")
            Me.ul = MyBase.Columns("Wcc")
            Me.um = MyBase.Columns("dTp")
            Me.un = MyBase.Columns("dTr")
            Me.B4AAA = MyBase.Columns("DBro")
            Me.C4AA0 = MyBase.Columns("Wro")
            Me.uo = MyBase.Columns("Vpo")
            Me.up = MyBase.Columns("Vro")
            Me.uq = MyBase.Columns("WBpo")
            Me.ur = MyBase.Columns("WBro")
            Me.us = MyBase.Columns("RHpo")
            Me.ut = MyBase.Columns("RHro")
            Me.uu = MyBase.Columns("Qcc")
            Me.uv = MyBase.Columns("SFp")
            Me.uw = MyBase.Columns("SFr")
            Me.ux = MyBase.Columns("dTcc")
            Me.B5AAA = MyBase.Columns("SCFMm")
            Me.C5AA0 = MyBase.Columns("TransRp")
            Me.uy = MyBase.Columns("TransRr")
            Me.uz = MyBase.Columns("Calculation")
            Me.va = MyBase.Columns("UnitType")
            Me.vb = MyBase.Columns("dPr")
            Me.vc = MyBase.Columns("dPp")
            Me.vd = MyBase.Columns("DBso")
            Me.ve = MyBase.Columns("WBso")
            Me.vf = MyBase.Columns("RHso")
            Me.vg = MyBase.Columns("Wso")
            Me.vh = MyBase.Columns("Vso")
            Me.B6AAA = MyBase.Columns("Hso")
            Me.C6AA0 = MyBase.Columns("SupplyDeltP")
            Me.vi = MyBase.Columns("SupplyHeatTransfered")
            Me.vj = MyBase.Columns("SupplyDeltT")
            Me.vk = MyBase.Columns("SupplyTransRation")
            Me.vl = MyBase.Columns("SupplyCondensation")
            Me.vm = MyBase.Columns("DBeo")
            Me.vn = MyBase.Columns("WBeo")
            Me.vo = MyBase.Columns("RHeo")
            Me.vp = MyBase.Columns("Weo")
            Me.vq = MyBase.Columns("Veo")
            Me.vr = MyBase.Columns("Heo")
            Me.B7AAA = MyBase.Columns("ExhaustDeltP")
            Me.C7AA0 = MyBase.Columns("ExhaustHeatTransfered")
            Me.vs = MyBase.Columns("ExhaustDeltT")
            Me.vt = MyBase.Columns("ExhaustTransRation")
            Me.vu = MyBase.Columns("ExhaustCondensation")
            Me.vv = MyBase.Columns("InputFC")
            Me.vw = MyBase.Columns("Vsi")
            Me.vx = MyBase.Columns("Hsi")
            Me.vy = MyBase.Columns("Vei")
            Me.vz = MyBase.Columns("Hei")
            Me.wa = MyBase.Columns("DBo")
            Me.wb = MyBase.Columns("WBo")
            Me.B8AAA = MyBase.Columns("RHo")
            Me.C8AA0 = MyBase.Columns("CFMr")
            Me.wc = MyBase.Columns("DBr")
            Me.wd = MyBase.Columns("WBr")
            Me.we = MyBase.Columns("RHr")
            Me.wf = MyBase.Columns("Elevation")
            Me.wg = MyBase.Columns("optAirStandard")
            Me.wh = MyBase.Columns("CFMl")
            Me.wi = MyBase.Columns("TDPri")
            Me.wj = MyBase.Columns("Wo")
            Me.wk = MyBase.Columns("Mo")
            Me.wl = MyBase.Columns("Ho")
            Me.B9AAA = MyBase.Columns("TDPo")
            Me.C9AA0 = MyBase.Columns("CPo")
            Me.wm = MyBase.Columns("Wr")
            Me.wn = MyBase.Columns("Vr")
            Me.wo = MyBase.Columns("Mr")
            Me.wp = MyBase.Columns("TDPr")
            Me.wq = MyBase.Columns("Hr")
            Me.wr = MyBase.Columns("Vri")
            Me.ws = MyBase.Columns("Cpr")
            Me.wt = MyBase.Columns("DBl")
            Me.wu = MyBase.Columns("WBl")
            Me.wv = MyBase.Columns("Wl")
            Me.BBAAA = MyBase.Columns("Vl")
            Me.CBAA0 = MyBase.Columns("Hl")
            Me.ww = MyBase.Columns("Ml")
            Me.wx = MyBase.Columns("TDPl")
            Me.wy = MyBase.Columns("RHl")
            Me.wz = MyBase.Columns("Cpl")
            Me.xa = MyBase.Columns("WBpi")
            Me.xb = MyBase.Columns("RHpi")
            Me.xc = MyBase.Columns("Wpi")
            Me.xd = MyBase.Columns("Hpi")
            Me.xe = MyBase.Columns("Vpi")
            Me.xf = MyBase.Columns("DBpi")
            Me.BCAAA = MyBase.Columns("DBri")
            Me.CCAA0 = MyBase.Columns("WBri")
            Me.xg = MyBase.Columns("RHri")
            Me.xh = MyBase.Columns("Wri")
            Me.xi = MyBase.Columns("Hri")
            Me.xj = MyBase.Columns("Vo")
            Me.xk = MyBase.Columns("CFMo")
            Me.xl = MyBase.Columns("PrecoolHotSide")
            Me.xm = MyBase.Columns("Standard")
            Me.xn = MyBase.Columns("StandardRate")
            Me.xo = MyBase.Columns("RefrigerantID")
            Me.xp = MyBase.Columns("ModelID")
            Me.BDAAA = MyBase.Columns("eer")
            Me.CDAA0 = MyBase.Columns("costele")
            Me.xq = MyBase.Columns("costgas")
            Me.xr = MyBase.Columns("costbtuh")
            Me.xt = MyBase.Columns("costActon")
            Me.xu = MyBase.Columns("ert")
            Me.xv = MyBase.Columns("burnereff")
            Me.xw = MyBase.Columns("motoreff")
            Me.xx = MyBase.Columns("faneff")
            Me.xy = MyBase.Columns("hpinstallasretrofit")
            Me.xz = MyBase.Columns("ESP")
            Me.ya = MyBase.Columns("ESR")
            Me.BEAAA = MyBase.Columns("MSPH")
            Me.CEAA0 = MyBase.Columns("MSPy")
            Me.yb = MyBase.Columns("MSRH")
            Me.yc = MyBase.Columns("MSRy")
            Me.yd = MyBase.Columns("Runtime")
            Me.ye = MyBase.Columns("CostFanH")
            Me.yf = MyBase.Columns("CostFany")
            Me.yg = MyBase.Columns("TotalSavingY")
            Me.yh = MyBase.Columns("SNCE")
            Me.yi = MyBase.Columns("SNHE")
        End Sub
        
    End Class
    
End Class
