// Stand-in for the e-tax-invoice connector EB_CONNECTORLib.EB_Connector (a Windows COM object that sends
// invoices to its maker's relay server). There is no COM and no server here: this plain class talks to
// nobody. It keeps the invoices it is given (PubEbill), each with the approval number (issueid) it gives
// it, applies the commands sent for them (ProcessEbill, NTSSend) and answers their status from what it
// keeps (GetEbillStatus). New EB_Connector, New EB_ConnectorClass and
// CreateObject("EB_CONNECTORLib.EB_Connector") all give this class.
// Every call reports through its ByRef code (1 done, -1 refused) and message; the status answer is
// <ebconnector_result><data pubcode docspec pubstatus pubtype status reason nts issueid/></ebconnector_result>.
// Kept state lives for the process (Interop.EB_CONNECTORLib.EbillBook).
using System;
using System.Text;
using System.Text.RegularExpressions;
using System.Xml;
using Interop.EB_CONNECTORLib;

namespace EB_CONNECTORLib
{
    public class EB_Connector
    {
        private string server = "", port = "", user = "";

        public int EBSetServer(string ip, string sPort)
        {
            server = ip ?? ""; port = sPort ?? "";
            return 1;
        }

        public int V3EBInit(string userId, string password, int mode, int flag, ref int errCode, ref string errMsg)
        {
            if (string.IsNullOrEmpty(userId))
                return Fail(ref errCode, ref errMsg, "사용자 아이디가 없습니다.");
            user = userId;
            return Done(ref errCode, ref errMsg, "");
        }

        // Keeps every <data pubcode=...> of the invoice document; a code sent again is a reissue.
        public int PubEbill(string xml, string ruleId, ref int errCode, ref string errMsg)
        {
            XmlNodeList list = DataNodes(xml, ref errCode, ref errMsg);
            if (list == null) return -1;
            int n = 0;
            foreach (XmlElement d in list)
            {
                string code = d.GetAttribute("pubcode");
                if (code == "") continue;
                EbillBook.Issue(code, d.OuterXml);
                n++;
            }
            if (n == 0) return Fail(ref errCode, ref errMsg, "발행코드가 없습니다.");
            return Done(ref errCode, ref errMsg, "");
        }

        // TRANS_PC cancels the issue, TRANS_PCS asks the recipient to allow a cancel, TRANS_REEMAIL resends.
        public int ProcessEbill(string xml, string command, ref int errCode, ref string errMsg)
        {
            return Apply(xml, command, ref errCode, ref errMsg);
        }

        public int NTSSend(string xml, string command, ref int errCode, ref string errMsg)
        {
            return Apply(xml, "NTS_SND", ref errCode, ref errMsg);
        }

        // Answers the status of the codes listed under <pubcode><data>code</data></pubcode>.
        public int GetEbillStatus(string xml, string command, ref int dataSize, ref int errCode, ref string result)
        {
            XmlDocument doc = Load(xml, ref errCode, ref result);
            if (doc == null) return -1;
            StringBuilder sb = new StringBuilder("<ebconnector_result>");
            int n = 0;
            foreach (XmlNode d in doc.SelectNodes("//pubcode/data"))
            {
                string[] s = EbillBook.Status(d.InnerText.Trim());
                if (s == null) continue;
                sb.Append("<data");
                string[] names = { "pubcode", "docspec", "pubstatus", "pubtype", "status", "reason", "nts", "issueid" };
                for (int i = 0; i < names.Length; i++)
                    sb.Append(' ').Append(names[i]).Append("=\"").Append(Escape(s[i])).Append('"');
                sb.Append("/>");
                n++;
            }
            if (n == 0) return Fail(ref errCode, ref result, "조회된 계산서가 없습니다.");
            sb.Append("</ebconnector_result>");
            dataSize = sb.Length;
            return Done(ref errCode, ref result, sb.ToString());
        }

        public int EBMemFree(ref string buffer)
        {
            buffer = "";
            return 1;
        }

        private int Apply(string xml, string command, ref int errCode, ref string errMsg)
        {
            XmlNodeList list = DataNodes(xml, ref errCode, ref errMsg);
            if (list == null) return -1;
            foreach (XmlElement d in list)
                if (!EbillBook.Apply(d.GetAttribute("pubcode"), command, d.GetAttribute("reason")))
                    return Fail(ref errCode, ref errMsg, "등록되지 않은 발행코드입니다: " + d.GetAttribute("pubcode"));
            if (list.Count == 0) return Fail(ref errCode, ref errMsg, "발행코드가 없습니다.");
            return Done(ref errCode, ref errMsg, "");
        }

        private XmlNodeList DataNodes(string xml, ref int errCode, ref string errMsg)
        {
            XmlDocument doc = Load(xml, ref errCode, ref errMsg);
            return doc == null ? null : doc.SelectNodes("//data[@pubcode]");
        }

        private XmlDocument Load(string xml, ref int errCode, ref string errMsg)
        {
            if (user == "")
            {
                Fail(ref errCode, ref errMsg, "로그인되지 않았습니다.");
                return null;
            }
            try
            {
                XmlDocument doc = new XmlDocument();
                // The callers declare euc-kr or UTF-8; the text is already a string, so the declaration goes.
                doc.LoadXml(Regex.Replace(xml ?? "", @"^\s*<\?xml[^>]*\?>", ""));
                return doc;
            }
            catch (XmlException ex)
            {
                Fail(ref errCode, ref errMsg, ex.Message);
                return null;
            }
        }

        private static string Escape(string s)
        {
            return (s ?? "").Replace("&", "&amp;").Replace("\"", "&quot;").Replace("<", "&lt;");
        }

        private static int Done(ref int errCode, ref string msg, string text) { errCode = 1; msg = text; return 1; }
        private static int Fail(ref int errCode, ref string msg, string text) { errCode = -1; msg = text; return -1; }
    }

    public class EB_ConnectorClass : EB_Connector
    {
    }
}

namespace Interop.EB_CONNECTORLib
{
    // The invoices every connector of the process has been given, by publish code.
    public static class EbillBook
    {
        private class Ebill
        {
            public string Xml, PubStatus = "N", Status = "30", Reason = "", Nts = "10", IssueId = "";
        }

        private static int issued;

        private static readonly System.Collections.Generic.Dictionary<string, Ebill> bills =
            new System.Collections.Generic.Dictionary<string, Ebill>();

        public static void Issue(string pubCode, string xml)
        {
            lock (bills)
            {
                Ebill b;
                bool again = bills.TryGetValue(pubCode, out b);
                // Each issue gets its own 24-digit approval number (국세청승인번호): the issue time and a count.
                string id = DateTime.Now.ToString("yyyyMMddHHmmssfff") + (++issued % 10000000).ToString("0000000");
                bills[pubCode] = new Ebill { Xml = xml, PubStatus = again ? "U" : "N", IssueId = id };
            }
        }

        public static bool Apply(string pubCode, string command, string reason)
        {
            lock (bills)
            {
                Ebill b;
                if (!bills.TryGetValue(pubCode, out b)) return false;
                switch (command)
                {
                    case "TRANS_PC": b.Status = "99"; b.PubStatus = "D"; b.Reason = reason; break;
                    case "TRANS_PCS": b.Status = "66"; b.Reason = reason; break;
                    case "NTS_SND": b.Nts = "11"; break;
                }
                return true;
            }
        }

        // pubcode, docspec, pubstatus, pubtype, status, reason, nts, issueid; null for an unknown code.
        public static string[] Status(string pubCode)
        {
            lock (bills)
            {
                Ebill b;
                if (!bills.TryGetValue(pubCode, out b)) return null;
                return new[] { pubCode, "02", b.PubStatus, "S", b.Status, b.Reason, b.Nts, b.IssueId };
            }
        }
    }
}
