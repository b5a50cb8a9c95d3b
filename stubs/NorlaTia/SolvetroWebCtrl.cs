// Stand-in for the e-bill ActiveX control "SolvetroWebCtrl" (CLSID 228ba62e-daa1-46d5-8e0b-17315fdc6986) that
// 003's AxSolvetroWebCtrl hosts. The real control is a Windows COM control that talks to its maker's e-bill
// server; there is no COM here. This plain class implements _DSolvetroWebCtrl: it keeps the server, login,
// bills and members it is given and answers from them, and sends nothing anywhere.
// Answers: "0" done, "-1" refused (GetRetCode keeps the last one); a bill's issue ID is its number, from "1".
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;

namespace NorlaTia
{
    [Guid("228ba62e-daa1-46d5-8e0b-17315fdc6986")]
    public class SolvetroWebCtrl : _DSolvetroWebCtrl
    {
        private string server, user, password, retCode = "0";
        private int certFlag, cipherFlag;
        private readonly List<string> bills = new List<string>();
        private readonly List<List<string>> histories = new List<List<string>>(); // "yyyy-MM-dd HH:mm:ss funcode"
        private readonly HashSet<int> ntsSent = new HashSet<int>();
        private readonly List<string> members = new List<string>();

        private string Done(string answer) { retCode = "0"; return answer; }
        private string Refused() { retCode = "-1"; return retCode; }
        private bool IsUser(string id, string pwd) { return user != null && id == user && pwd == password; }

        // A bill is named by its issue ID or by its XML.
        private int Find(string key)
        {
            int n;
            if (int.TryParse(key, out n) && n >= 1 && n <= bills.Count) return n - 1;
            return bills.IndexOf(key);
        }

        private string Log(int i, string funcode)
        {
            histories[i].Add(DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") + " " + funcode);
            return Done("0");
        }

        private string Publish(string xml, string funcode)
        {
            if (user == null) return Refused();
            bills.Add(xml);
            histories.Add(new List<string>());
            Log(bills.Count - 1, funcode);
            return Done(bills.Count.ToString());
        }

        private string Answer(string key, Func<int, string> answer)
        {
            int i = Find(key);
            return i < 0 ? Refused() : Done(answer(i));
        }

        private string Status(int i) { return histories[i].Last().Substring(20); }
        private string History(int i) { return string.Join("\n", histories[i].Select(h => h.Substring(20))); }
        private string DateHistory(int i) { return string.Join("\n", histories[i]); }

        public string EBSetServer(string p_ServerIP, string p_ServerPort) { server = p_ServerIP + ":" + p_ServerPort; return Done("0"); }

        public string EBInit(string p_UserID, string p_UserPasswd, int p_nCertFlag, int p_nCipherFlag)
        {
            if (server == null) return Refused();
            user = p_UserID; password = p_UserPasswd; certFlag = p_nCertFlag; cipherFlag = p_nCipherFlag;
            return Done("0");
        }

        public string V3EBInit(string p_UserID, string p_UserPasswd, int p_nCertFlag, int p_nCipherFlag) { return EBInit(p_UserID, p_UserPasswd, p_nCertFlag, p_nCipherFlag); }
        public string SetUserCert(int p_nCipherFlag) { if (user == null) return Refused(); cipherFlag = p_nCipherFlag; return Done("0"); }
        public string EBClose() { user = password = null; return Done("0"); }
        public string EBCheckUser_Server(string p_UserID, string p_Password) { return IsUser(p_UserID, p_Password) ? Done("0") : Refused(); }
        public string EBMemFree(ref string p_bstrData) { p_bstrData = ""; return Done("0"); }
        public string GetRetCode() { return retCode; }

        public string PubEbill(string p_Xml, string p_Funcode) { return Publish(p_Xml, p_Funcode); }
        public string PubLargeEbill(string p_Xml, string p_Funcode) { return Publish(p_Xml, p_Funcode); }
        public string PubLargeEbill2(string p_Xml, string p_Funcode) { return Publish(p_Xml, p_Funcode); }
        public string PubLargeEbillINI(string p_FileName, string p_Funcode) { return File.Exists(p_FileName) ? Publish(File.ReadAllText(p_FileName), p_Funcode) : Refused(); }
        public string ProcessEbill(string p_Xml, string p_Funcode) { return user == null ? Refused() : Answer(p_Xml, i => Log(i, p_Funcode)); }
        public string NTSSend(string p_Xml, string p_Funcode) { return user == null ? Refused() : Answer(p_Xml, i => { ntsSent.Add(i); return Log(i, p_Funcode); }); }

        public string GetEbillStatus(string p_Xml, string p_Funcode, int p_nTypeFlag) { return Answer(p_Xml, Status); }
        public string GetEbillStatus_Pb(string p_Xml, string p_Funcode, int p_nTypeFlag) { return Answer(p_Xml, Status); }
        public string GetEbillData(string p_Xml, string p_Funcode, int p_nTypeFlag) { return Answer(p_Xml, i => bills[i]); }
        public string GetEbillHistory(string p_Xml, string p_Funcode, int p_nTypeFlag) { return Answer(p_Xml, History); }
        public string GetEbillDateHistory(string p_Xml, string p_Funcode, int p_nTypeFlag) { return Answer(p_Xml, DateHistory); }
        public string GetIssueId(string p_Xml, string p_Funcode, int p_nTypeFlag) { return Answer(p_Xml, i => (i + 1).ToString()); }
        public string GetNtsStatus(string p_Xml, string p_Funcode, int p_nTypeFlag) { return Answer(p_Xml, i => ntsSent.Contains(i) ? "1" : "0"); }
        // The control mails a bill to its buyer when it issues it, so every issued bill counts as mailed.
        public string GetEmailStatus(string p_Xml, string p_Funcode, int p_nTypeFlag) { return Answer(p_Xml, i => "1"); }

        public string GetEbillStatus_Server(string p_Xml, string p_Funcode, int p_nTypeFlag, string p_UserID, string p_Password) { return IsUser(p_UserID, p_Password) ? GetEbillStatus(p_Xml, p_Funcode, p_nTypeFlag) : Refused(); }
        public string GetEbillData_Server(string p_Xml, string p_Funcode, int p_nTypeFlag, string p_UserID, string p_Password) { return IsUser(p_UserID, p_Password) ? GetEbillData(p_Xml, p_Funcode, p_nTypeFlag) : Refused(); }
        public string GetEbillHistory_Server(string p_Xml, string p_Funcode, int p_nTypeFlag, string p_UserID, string p_Password) { return IsUser(p_UserID, p_Password) ? GetEbillHistory(p_Xml, p_Funcode, p_nTypeFlag) : Refused(); }
        public string GetEbillDateHistory_Server(string p_Xml, string p_Funcode, int p_nTypeFlag, string p_UserID, string p_Password) { return IsUser(p_UserID, p_Password) ? GetEbillDateHistory(p_Xml, p_Funcode, p_nTypeFlag) : Refused(); }

        // Members are kept as the XML given to MemJoin or MemUserAdd; the checks look for a value in it.
        public string MemJoin(string p_Xml, string p_Funcode) { members.Add(p_Xml); return Done("0"); }
        public string MemUserAdd(string p_Xml, string p_Funcode) { members.Add(p_Xml); return Done("0"); }
        public string MemIDChk(string p_UserID) { return Done(members.Any(m => m.Contains(p_UserID)) ? "1" : "0"); }
        public string MemBizRegNoChk(string p_BizRegNo) { return Done(members.Any(m => m.Contains(p_BizRegNo)) ? "1" : "0"); }
        public string MemBizRegNoChk2(string p_BizRegNo) { return MemBizRegNoChk(p_BizRegNo); }
        public string MemSearch(string p_BizRegNo, string p_UserID, string p_Funcode) { return Member(p_BizRegNo, p_UserID); }
        public string GetLoginInfo(string p_BizRegNo, string p_UserEmail, string p_UserName, string p_UserID, string p_Funcode) { return Member(p_BizRegNo, p_UserEmail, p_UserName, p_UserID); }

        private string Member(params string[] values)
        {
            string found = members.FirstOrDefault(m => values.All(v => string.IsNullOrEmpty(v) || m.Contains(v)));
            return found == null ? Refused() : Done(found);
        }

        // The fee counts the bills issued from the start date to the end date, both included.
        public string MemFee(string p_StartDate, string p_EndDate, string p_Funcode)
        {
            DateTime from, to;
            if (!DateTime.TryParse(p_StartDate, out from) || !DateTime.TryParse(p_EndDate, out to)) return Refused();
            return Done(histories.Count(h => DateTime.Parse(h[0].Substring(0, 10)) >= from.Date && DateTime.Parse(h[0].Substring(0, 10)) <= to.Date).ToString());
        }
    }
}
