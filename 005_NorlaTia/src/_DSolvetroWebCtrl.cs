/*
 * Declares, without code or state, the calls a caller can make on the control, so any order they
 * need and the meaning of each string answer are the control's to define. Most take a p_Xml string
 * and a function code, and many also take an int type flag. GetEbillStatus, GetEbillData,
 * GetEbillHistory and GetEbillDateHistory each have a _Server form that takes the same arguments
 * plus a user ID and a password.
 */
namespace NorlaTia
{
    /// <summary>
    /// The dispatch interface of the e-bill ActiveX control "SolvetroWebCtrl", as AxSolvetroWebCtrl calls it.
    /// Every method returns the control's answer as a string.
    /// </summary>
    public interface _DSolvetroWebCtrl
    {
        string GetEbillStatus_Pb(string p_Xml, string p_Funcode, int p_nTypeFlag);
        /// <summary>
        /// Takes a file name where PubLargeEbill takes p_Xml, and both take a function code.
        /// </summary>
        string PubLargeEbillINI(string p_FileName, string p_Funcode);
        /// <summary>
        /// Has the same four parameters as V3EBInit.
        /// </summary>
        string EBInit(string p_UserID, string p_UserPasswd, int p_nCertFlag, int p_nCipherFlag);
        string PubEbill(string p_Xml, string p_Funcode);
        string PubLargeEbill(string p_Xml, string p_Funcode);
        string GetEbillStatus(string p_Xml, string p_Funcode, int p_nTypeFlag);
        string GetEbillData(string p_Xml, string p_Funcode, int p_nTypeFlag);
        string ProcessEbill(string p_Xml, string p_Funcode);
        string SetUserCert(int p_nCipherFlag);
        string EBClose();
        string EBCheckUser_Server(string p_UserID, string p_Password);
        /// <summary>
        /// This is the only by-reference parameter here, so the control may replace the caller's
        /// string; pass a variable whose old value is not needed afterwards.
        /// </summary>
        string EBMemFree(ref string p_bstrData);
        string GetEbillStatus_Server(string p_Xml, string p_Funcode, int p_nTypeFlag, string p_UserID, string p_Password);
        string GetEbillData_Server(string p_Xml, string p_Funcode, int p_nTypeFlag, string p_UserID, string p_Password);
        string GetEbillHistory(string p_Xml, string p_Funcode, int p_nTypeFlag);
        string GetEbillHistory_Server(string p_Xml, string p_Funcode, int p_nTypeFlag, string p_UserID, string p_Password);
        string GetEbillDateHistory(string p_Xml, string p_Funcode, int p_nTypeFlag);
        string GetEbillDateHistory_Server(string p_Xml, string p_Funcode, int p_nTypeFlag, string p_UserID, string p_Password);
        string V3EBInit(string p_UserID, string p_UserPasswd, int p_nCertFlag, int p_nCipherFlag);
        string GetIssueId(string p_Xml, string p_Funcode, int p_nTypeFlag);
        string MemIDChk(string p_UserID);
        string MemJoin(string p_Xml, string p_Funcode);
        string MemBizRegNoChk(string p_BizRegNo);
        string GetLoginInfo(string p_BizRegNo, string p_UserEmail, string p_UserName, string p_UserID, string p_Funcode);
        string MemUserAdd(string p_Xml, string p_Funcode);
        string MemFee(string p_StartDate, string p_EndDate, string p_Funcode);
        string MemSearch(string p_BizRegNo, string p_UserID, string p_Funcode);
        string NTSSend(string p_Xml, string p_Funcode);
        string GetNtsStatus(string p_Xml, string p_Funcode, int p_nTypeFlag);
        /// <summary>
        /// The port goes over as a string, not a number.
        /// </summary>
        string EBSetServer(string p_ServerIP, string p_ServerPort);
        string GetRetCode();
        /// <summary>
        /// Has the same signature as MemBizRegNoChk.
        /// </summary>
        string MemBizRegNoChk2(string p_BizRegNo);
        /// <summary>
        /// Has the same signature as PubLargeEbill.
        /// </summary>
        string PubLargeEbill2(string p_Xml, string p_Funcode);
        string GetEmailStatus(string p_Xml, string p_Funcode, int p_nTypeFlag);
    }
}
