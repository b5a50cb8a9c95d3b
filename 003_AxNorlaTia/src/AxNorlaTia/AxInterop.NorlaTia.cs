/*
 * Hosts a COM ActiveX control, identified by a fixed class ID, inside a Windows Forms window and
 * exposes its methods as ordinary .NET methods that return strings. AxHost creates the control
 * from the CLSID handed to the base constructor. It then calls AttachInterfaces, which casts the
 * raw COM object to NorlaTia._DSolvetroWebCtrl and stores it in ocx, and CreateSink, which links
 * an event multicaster to the control's event interface. Each public method checks that ocx is
 * set, then forwards its arguments unchanged and returns the control's result. The ocx field is
 * the one piece of state all wrappers share, and DetachSink undoes the event connection through
 * the stored cookie.
 */
namespace AxNorlaTia
{
    using System;
    using System.Windows.Forms;
    using System.Runtime.InteropServices;
    
    
    /// <summary>Dieser Adapter lässt ein ActiveX-Steuerelement mit Bindung an spätes Binden in einer Microsoft Windows Form-Anwendung hosten.</summary>
    [System.Windows.Forms.AxHost.ClsidAttribute("{228ba62e-daa1-46d5-8e0b-17315fdc6986}")]
    [System.ComponentModel.DesignTimeVisible(true)]
    public class AxSolvetroWebCtrl : System.Windows.Forms.AxHost
    {
        
        /// <summary>
        /// Typed COM interface of the hosted control. It stays null until AttachInterfaces
        /// succeeds, and every wrapper method below refuses to run while it is null.
        /// </summary>
        private NorlaTia._DSolvetroWebCtrl ocx;

        /// <summary>
        /// Receiver object registered with the control's connection point in CreateSink; a new one
        /// is built on each CreateSink call.
        /// </summary>
        private AxSolvetroWebCtrlEventMulticaster eventMulticaster;
        
        /// <summary>
        /// Handle to the event connection made in CreateSink, which DetachSink needs to disconnect.
        /// It stays null if CreateSink failed before the assignment.
        /// </summary>
        private System.Windows.Forms.AxHost.ConnectionPointCookie cookie;
        
        /// <summary>Initialisiert eine neue Instanz des Adapters an.</summary>
        public AxSolvetroWebCtrl() : 
                base("228ba62e-daa1-46d5-8e0b-17315fdc6986")
        {
        }
        
        public virtual string GetEbillStatus_Pb(string p_Xml, string p_Funcode, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] int p_nTypeFlag)
        {
            // A null ocx means the control was never created or its interface cast failed.
            // Throwing InvalidActiveXStateException with the method name and the MethodInvoke kind
            // reports that state instead of letting a NullReferenceException surface at the COM
            // call; every wrapper below repeats this guard.
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetEbillStatus_Pb", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Arguments go through exactly as received: the wrapper does no checking of the XML,
            // the function code or the flag, so empty or null strings reach the control as they
            // are.
            string retVal = this.ocx.GetEbillStatus_Pb(p_Xml, p_Funcode, p_nTypeFlag);
            return retVal;
        }
        
        /// <summary>
        /// Takes a file name instead of an XML payload; the wrapper does no path handling of its
        /// own, so the string reaches the control exactly as the caller wrote it.
        /// </summary>
        public virtual string PubLargeEbillINI(string p_FileName, string p_Funcode)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PubLargeEbillINI", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string retVal = this.ocx.PubLargeEbillINI(p_FileName, p_Funcode);
            return retVal;
        }
        
        /// <summary>
        /// Forwards the user ID, password and both integer flags without storing any of them in
        /// fields, so whatever session state results belongs to the COM object behind ocx, not to
        /// this wrapper.
        /// </summary>
        public virtual string EBInit(string p_UserID, string p_UserPasswd, int p_nCertFlag, int p_nCipherFlag)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("EBInit", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string retVal = this.ocx.EBInit(p_UserID, p_UserPasswd, p_nCertFlag, p_nCipherFlag);
            return retVal;
        }
        
        public virtual string PubEbill(string p_Xml, string p_Funcode)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PubEbill", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string retVal = this.ocx.PubEbill(p_Xml, p_Funcode);
            return retVal;
        }
        
        public virtual string PubLargeEbill(string p_Xml, string p_Funcode)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PubLargeEbill", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string retVal = this.ocx.PubLargeEbill(p_Xml, p_Funcode);
            return retVal;
        }
        
        /// <summary>
        /// Same argument shape as GetEbillStatus_Pb but calls a separate method on the control, so
        /// the two are not interchangeable even though their wrappers look identical.
        /// </summary>
        public virtual string GetEbillStatus(string p_Xml, string p_Funcode, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] int p_nTypeFlag)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetEbillStatus", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string retVal = this.ocx.GetEbillStatus(p_Xml, p_Funcode, p_nTypeFlag);
            return retVal;
        }
        
        public virtual string GetEbillData(string p_Xml, string p_Funcode, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] int p_nTypeFlag)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetEbillData", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string retVal = this.ocx.GetEbillData(p_Xml, p_Funcode, p_nTypeFlag);
            return retVal;
        }
        
        public virtual string ProcessEbill(string p_Xml, string p_Funcode)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ProcessEbill", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string retVal = this.ocx.ProcessEbill(p_Xml, p_Funcode);
            return retVal;
        }
        
        /// <summary>
        /// Takes only the integer flag; no string arguments are passed, and the result string comes
        /// straight from the control.
        /// </summary>
        public virtual string SetUserCert(int p_nCipherFlag)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetUserCert", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string retVal = this.ocx.SetUserCert(p_nCipherFlag);
            return retVal;
        }
        
        /// <summary>
        /// Takes no arguments. After it returns, ocx is still set, so later wrapper calls still
        /// pass the null check and go to the control.
        /// </summary>
        public virtual string EBClose()
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("EBClose", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string retVal = this.ocx.EBClose();
            return retVal;
        }
        
        /// <summary>
        /// Credentials are passed with this call itself rather than taken from an earlier EBInit
        /// call on the .NET side, since the wrapper keeps no credentials.
        /// </summary>
        public virtual string EBCheckUser_Server(string p_UserID, string p_Password)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("EBCheckUser_Server", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string retVal = this.ocx.EBCheckUser_Server(p_UserID, p_Password);
            return retVal;
        }

        
        /// <summary>
        /// The string travels both ways: the control may replace it, and the replacement is handed
        /// back to the caller through the ref parameter.
        /// </summary>
        public virtual string EBMemFree([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref string p_bstrData)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("EBMemFree", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }

            // The call goes through a local copy, so the control writes into p_bstrData_temp
            // rather than directly into the caller's variable.
            string p_bstrData_temp = p_bstrData;
            string retVal = this.ocx.EBMemFree(ref p_bstrData_temp);
            // The copy back happens only after the COM call returns; if that call throws, the
            // caller's variable keeps the value it had on entry.
            p_bstrData = p_bstrData_temp;
            return retVal;
        }
        
        /// <summary>
        /// Takes the same first three arguments as GetEbillStatus plus a user ID and password
        /// supplied with each call, all passed through in that order.
        /// </summary>
        public virtual string GetEbillStatus_Server(string p_Xml, string p_Funcode, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] int p_nTypeFlag, string p_UserID, string p_Password)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetEbillStatus_Server", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string retVal = this.ocx.GetEbillStatus_Server(p_Xml, p_Funcode, p_nTypeFlag, p_UserID, p_Password);
            return retVal;
        }
        
        /// <summary>
        /// Server variant of GetEbillData: the extra user ID and password follow the flag, in the
        /// same order as the other _Server wrappers.
        /// </summary>
        public virtual string GetEbillData_Server(string p_Xml, string p_Funcode, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] int p_nTypeFlag, string p_UserID, string p_Password)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetEbillData_Server", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string retVal = this.ocx.GetEbillData_Server(p_Xml, p_Funcode, p_nTypeFlag, p_UserID, p_Password);
            return retVal;
        }
        
        /// <summary>
        /// Shares the XML, function code and flag shape of the status and data queries but calls
        /// the control's own history method.
        /// </summary>
        public virtual string GetEbillHistory(string p_Xml, string p_Funcode, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] int p_nTypeFlag)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetEbillHistory", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string retVal = this.ocx.GetEbillHistory(p_Xml, p_Funcode, p_nTypeFlag);
            return retVal;
        }
        
        public virtual string GetEbillHistory_Server(string p_Xml, string p_Funcode, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] int p_nTypeFlag, string p_UserID, string p_Password)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetEbillHistory_Server", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string retVal = this.ocx.GetEbillHistory_Server(p_Xml, p_Funcode, p_nTypeFlag, p_UserID, p_Password);
            return retVal;
        }
        
        /// <summary>
        /// Same argument list as GetEbillHistory but forwards to a separate method on the control;
        /// the wrapper does not read or convert anything in the XML.
        /// </summary>
        public virtual string GetEbillDateHistory(string p_Xml, string p_Funcode, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] int p_nTypeFlag)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetEbillDateHistory", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string retVal = this.ocx.GetEbillDateHistory(p_Xml, p_Funcode, p_nTypeFlag);
            return retVal;
        }
        
        public virtual string GetEbillDateHistory_Server(string p_Xml, string p_Funcode, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] int p_nTypeFlag, string p_UserID, string p_Password)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetEbillDateHistory_Server", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string retVal = this.ocx.GetEbillDateHistory_Server(p_Xml, p_Funcode, p_nTypeFlag, p_UserID, p_Password);
            return retVal;
        }
        
        /// <summary>
        /// Same parameter list as EBInit but forwards to V3EBInit on the control, so choosing
        /// between the two is left entirely to the caller.
        /// </summary>
        public virtual string V3EBInit(string p_UserID, string p_UserPasswd, int p_nCertFlag, int p_nCipherFlag)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("V3EBInit", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string retVal = this.ocx.V3EBInit(p_UserID, p_UserPasswd, p_nCertFlag, p_nCipherFlag);
            return retVal;
        }
        
        public virtual string GetIssueId(string p_Xml, string p_Funcode, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] int p_nTypeFlag)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetIssueId", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string retVal = this.ocx.GetIssueId(p_Xml, p_Funcode, p_nTypeFlag);
            return retVal;
        }
        
        /// <summary>
        /// Takes a single user ID string and returns the control's answer unchanged.
        /// </summary>
        public virtual string MemIDChk(string p_UserID)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("MemIDChk", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string retVal = this.ocx.MemIDChk(p_UserID);
            return retVal;
        }
        
        public virtual string MemJoin(string p_Xml, string p_Funcode)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("MemJoin", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string retVal = this.ocx.MemJoin(p_Xml, p_Funcode);
            return retVal;
        }
        
        /// <summary>
        /// Takes one string; no format check of the number is done here, so any validation result
        /// comes from the control.
        /// </summary>
        public virtual string MemBizRegNoChk(string p_BizRegNo)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("MemBizRegNoChk", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string retVal = this.ocx.MemBizRegNoChk(p_BizRegNo);
            return retVal;
        }
        
        /// <summary>
        /// All five strings are forwarded positionally; swapping two of them at a call site
        /// compiles without error because they share the same type.
        /// </summary>
        public virtual string GetLoginInfo(string p_BizRegNo, string p_UserEmail, string p_UserName, string p_UserID, string p_Funcode)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetLoginInfo", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string retVal = this.ocx.GetLoginInfo(p_BizRegNo, p_UserEmail, p_UserName, p_UserID, p_Funcode);
            return retVal;
        }
        
        public virtual string MemUserAdd(string p_Xml, string p_Funcode)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("MemUserAdd", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string retVal = this.ocx.MemUserAdd(p_Xml, p_Funcode);
            return retVal;
        }
        
        /// <summary>
        /// Both dates are passed as plain strings, never parsed here, so their format is whatever
        /// the control accepts.
        /// </summary>
        public virtual string MemFee(string p_StartDate, string p_EndDate, string p_Funcode)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("MemFee", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string retVal = this.ocx.MemFee(p_StartDate, p_EndDate, p_Funcode);
            return retVal;
        }
        
        public virtual string MemSearch(string p_BizRegNo, string p_UserID, string p_Funcode)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("MemSearch", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string retVal = this.ocx.MemSearch(p_BizRegNo, p_UserID, p_Funcode);
            return retVal;
        }
        
        /// <summary>
        /// Same XML and function code pair as PubEbill, forwarded to the control's NTSSend method.
        /// </summary>
        public virtual string NTSSend(string p_Xml, string p_Funcode)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("NTSSend", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string retVal = this.ocx.NTSSend(p_Xml, p_Funcode);
            return retVal;
        }
        
        public virtual string GetNtsStatus(string p_Xml, string p_Funcode, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] int p_nTypeFlag)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetNtsStatus", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string retVal = this.ocx.GetNtsStatus(p_Xml, p_Funcode, p_nTypeFlag);
            return retVal;
        }
        
        /// <summary>
        /// Address and port are both strings; the port is not converted to a number here, so a
        /// non-numeric value reaches the control unchanged.
        /// </summary>
        public virtual string EBSetServer(string p_ServerIP, string p_ServerPort)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("EBSetServer", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string retVal = this.ocx.EBSetServer(p_ServerIP, p_ServerPort);
            return retVal;
        }
        
        /// <summary>
        /// Takes no arguments and returns whatever code string the control currently reports.
        /// </summary>
        public virtual string GetRetCode()
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetRetCode", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string retVal = this.ocx.GetRetCode();
            return retVal;
        }
        
        /// <summary>
        /// Separate from MemBizRegNoChk and forwards to the control's MemBizRegNoChk2 method with
        /// the same single argument.
        /// </summary>
        public virtual string MemBizRegNoChk2(string p_BizRegNo)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("MemBizRegNoChk2", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string retVal = this.ocx.MemBizRegNoChk2(p_BizRegNo);
            return retVal;
        }
        
        /// <summary>
        /// Same arguments as PubLargeEbill, forwarded to the control's PubLargeEbill2 method.
        /// </summary>
        public virtual string PubLargeEbill2(string p_Xml, string p_Funcode)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PubLargeEbill2", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string retVal = this.ocx.PubLargeEbill2(p_Xml, p_Funcode);
            return retVal;
        }
        
        /// <summary>
        /// Another query with the XML, function code and flag shape, forwarded to the control's
        /// GetEmailStatus method.
        /// </summary>
        public virtual string GetEmailStatus(string p_Xml, string p_Funcode, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] int p_nTypeFlag)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetEmailStatus", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string retVal = this.ocx.GetEmailStatus(p_Xml, p_Funcode, p_nTypeFlag);
            return retVal;
        }

        /// <summary>Verbindet den Ereignis-Multicaster mit dem zugrunde liegenden ActiveX-Steuerelement.</summary>
        protected override void CreateSink()
        {
            // Both steps share one try block, so if building the cookie throws (for example when
            // ocx is null or the control offers no such connection point), the exception is
            // swallowed. eventMulticaster is then set, but cookie stays null and no events are
            // delivered.
            try
            {
                // The multicaster receives this host as its parent at construction.
                this.eventMulticaster = new AxSolvetroWebCtrlEventMulticaster(this);
                // ConnectionPointCookie finds the control's connection point for
                // _DSolvetroWebCtrlEvents and subscribes the multicaster to it. This relies on
                // AttachInterfaces having set ocx first, and the returned cookie is what
                // Disconnect later uses.
                this.cookie = new System.Windows.Forms.AxHost.ConnectionPointCookie(this.ocx, this.eventMulticaster, typeof(NorlaTia._DSolvetroWebCtrlEvents));
            }
            catch (System.Exception)
            {
            }
        }
        
        /// <summary>Trennt den Rückruf-Listener vom zugrunde liegenden ActiveX-Steuerelement ab.</summary>
        protected override void DetachSink()
        {
            // If CreateSink never assigned cookie, calling Disconnect on null throws; the empty
            // catch absorbs that, so DetachSink passes no error on to AxHost.
            try
            {
                this.cookie.Disconnect();
            }
            catch (System.Exception)
            {
            }
        }
        
        /// <summary>Ruft Verweise auf Schnittstellen im zugrunde liegenden ActiveX-Steuerelement ab.</summary>
        protected override void AttachInterfaces()
        {
            // Any exception from GetOcx or the cast is absorbed and ocx is left null. The failure
            // then shows up only later, as InvalidActiveXStateException from the first wrapper
            // method called.
            try
            {
                // GetOcx returns the raw COM object. The cast to _DSolvetroWebCtrl fails if the
                // registered control does not implement that interface.
                this.ocx = ((NorlaTia._DSolvetroWebCtrl)(this.GetOcx()));
            }
            catch (System.Exception)
            {
            }
        }
    }
    
    /// <summary>Dies ist ein Ereignis-Multicaster für das ActiveX-Steuerelement.</summary>
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class AxSolvetroWebCtrlEventMulticaster : NorlaTia._DSolvetroWebCtrlEvents
    {
        
        /// <summary>
        /// Back-reference to the hosting AxSolvetroWebCtrl, set once in the constructor. Because
        /// the class uses ClassInterfaceType.None, COM sees this object only through the interfaces
        /// it implements, here _DSolvetroWebCtrlEvents, which is the type CreateSink registers it
        /// under.
        /// </summary>
        private AxSolvetroWebCtrl parent;
        
        /// <summary>Initialisiert eine neue Instanz der Multicaster-Klasse.</summary>
        public AxSolvetroWebCtrlEventMulticaster(AxSolvetroWebCtrl parent)
        {
            this.parent = parent;
        }
    }
}
