// Stand-in for the 샵킬러 shop web service (not the vendor's server): a small HTTP server on 127.0.0.1
// that answers the requests of 2820 (SalesOrderForm, ProductMatchForm2) as cls종합쇼핑몰매출주문서 sends
// them: GET <shop URL>/orderSale.php, orderBuy.php, products.php, productsChk.php, category.php and
// customer.php with id, pwd and each script's own query fields. It answers with the shop's data kept
// in a folder, as the HTML table that loadHTML reads (EUC-KR, first row the column labels).
// Usage: mono ShopServer.exe <folder> <port>
// A shop's URL in the program's shop list (2820 매출자료가져오기: 상점URL) is http://127.0.0.1:<port>
// or http://127.0.0.1:<port>/<sub>, whose data is then <folder>/<sub>. Each script reads the
// tab-separated UTF-8 file of its name (orderSale.txt ...), first line column labels out of those
// that the program's parsers look for (checkFormat, checkFormat_매입, checkFormat_상품,
// checkFormat_상품분류, checkFormat_거래처; listed in Columns below), and answers every column of
// its list. A shop's bank accounts and cards are the orders' 결제방법, 입금은행 and 카드사.
// login.txt (id TAB password), when there, is the shop's login; another one is refused (403).
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;

class Program
{
    static string root;
    // The columns of each answer, labelled as the program's parsers read them. A parser keeps an
    // earlier index for a label it does not find, so every one is sent, empty when the file lacks it.
    static readonly Dictionary<string, string[]> Columns = new Dictionary<string, string[]> {
        { "orderSale.php", new[] { "마켓종류", "마켓주문번호", "솔루션주문번호", "주문일", "입금예정일", "입금확인일", "완료일",
            "주문자아이디", "주문자명", "주문자연락처", "수령자명", "수령자전화번호", "수령자휴대폰", "수령자우편번호", "수령자주소",
            "결제방법", "카드사", "카드승인번호", "입금은행", "입금자명", "상품총액", "배송비", "추가/할인금액", "사용적립금",
            "습득적립금", "결제금액", "결제금액기본", "추가금액카드", "추가금액통장", "추가금액현금", "추가금액외상", "추가금액기타",
            "송장번호", "창고번호", "상품분류코드", "상품코드", "상품명", "수량", "매출단가" } },
        { "orderBuy.php", new[] { "고유번호", "매입날짜", "매입처코드", "매입처", "창고번호", "주문정보", "상품분류코드", "상품코드",
            "상품명", "수량", "매입단가" } },
        { "products.php", new[] { "상품분류코드", "상품코드", "상품명", "상품제조사", "상품모델명", "상품규격", "상품단위", "매입단가", "매출단가" } },
        { "category.php", new[] { "대분류코드", "대분류명", "중분류코드", "중분류명", "소분류코드", "소분류명", "세분류코드", "세분류명" } },
        { "customer.php", new[] { "거래처번호", "거래처구분", "거래처코드", "거래처명", "사업자번호", "대표자명", "우편번호", "주소",
            "업태", "업종", "전화", "팩스", "이메일" } },
    };
    static readonly Encoding EucKr = Encoding.GetEncoding("euc-kr");

    static int Main(string[] args)
    {
        if (args.Length < 2) { Console.Error.WriteLine("usage: ShopServer.exe <folder> <port>"); return 2; }
        root = Path.GetFullPath(args[0]);
        var listener = new HttpListener();
        listener.Prefixes.Add("http://127.0.0.1:" + int.Parse(args[1]) + "/");
        listener.Start();
        Console.WriteLine("shop server stand-in: serving " + root + " on http://127.0.0.1:" + args[1]);
        while (true)
        {
            var context = listener.GetContext();
            try { Serve(context); }
            catch (Exception ex) { Console.WriteLine(ex.Message); context.Response.StatusCode = 500; }
            context.Response.Close();
        }
    }

    static void Serve(HttpListenerContext context)
    {
        string path = Uri.UnescapeDataString(context.Request.Url.AbsolutePath).Trim('/');
        var query = Query(context.Request.Url.Query);
        Console.WriteLine("GET /" + path + context.Request.Url.Query);
        int slash = path.LastIndexOf('/');
        string folder = Path.Combine(root, slash < 0 ? "" : path.Substring(0, slash));
        string script = path.Substring(slash + 1);
        if (!Directory.Exists(folder) || !script.EndsWith(".php")) { context.Response.StatusCode = 404; return; }

        string login = Path.Combine(folder, "login.txt");
        if (File.Exists(login))
        {
            string[] idPwd = File.ReadAllLines(login)[0].Split('\t');
            if (Get(query, "id") != idPwd[0] || Get(query, "pwd") != (idPwd.Length > 1 ? idPwd[1] : ""))
            {
                context.Response.StatusCode = 403;
                return;
            }
        }

        string sent = Path.Combine(folder, "productsChk.txt");
        if (script == "productsChk.php")
        {
            // The program reports each product it took; products.php leaves those out from then on.
            string code = Get(query, "pcode");
            bool known = Read(folder, "products").Any(r => r.Get("상품코드") == code);
            if (known) File.AppendAllText(sent, code + "\n");
            Write(context, known ? "성공\n" : "실패\n");
            return;
        }

        if (!Columns.ContainsKey(script)) { context.Response.StatusCode = 404; return; }
        IEnumerable<Row> rows = Read(folder, script.Substring(0, script.Length - 4));
        switch (script)
        {
            case "orderSale.php":
            case "orderBuy.php":
                rows = InPeriod(rows, script == "orderSale.php" ? "주문일" : "매입날짜", Get(query, "sdate"), Get(query, "edate"));
                break;
            case "products.php":
                if (Get(query, "pcode") != "")
                    rows = rows.Where(r => r.Get("상품코드") == Get(query, "pcode"));
                else if (Get(query, "suziptype") != "all")
                {
                    var taken = File.Exists(sent) ? File.ReadAllLines(sent) : new string[0];
                    rows = rows.Where(r => !taken.Contains(r.Get("상품코드")));
                }
                break;
            case "category.php":
                // A category asked by its code parts (ccode1..4): its line, from the top to below it.
                string asked = Get(query, "ccode1") + Get(query, "ccode2") + Get(query, "ccode3") + Get(query, "ccode4");
                rows = rows.Where(r =>
                {
                    string code = r.Get("대분류코드") + r.Get("중분류코드") + r.Get("소분류코드") + r.Get("세분류코드");
                    return code.StartsWith(asked) || asked.StartsWith(code);
                });
                break;
            case "customer.php":
                if (Get(query, "ccode") != "") rows = rows.Where(r => r.Get("거래처코드") == Get(query, "ccode"));
                break;
        }

        // loadHTML looks for <table> first and then only for tr and td tags: no tag before the table.
        var html = new StringBuilder("<table>\n<tr>");
        foreach (string label in Columns[script]) html.Append("<td>" + label + "</td>");
        html.Append("</tr>\n");
        foreach (Row row in rows)
        {
            html.Append("<tr>");
            foreach (string label in Columns[script]) html.Append("<td>" + Cell(row.Get(label)) + "</td>");
            html.Append("</tr>\n");
        }
        html.Append("</table>\n");
        Write(context, html.ToString());
    }

    /// <summary>Orders dated sdate..edate (yyyyMMdd); a row with no date of its own goes with the order above it.</summary>
    static IEnumerable<Row> InPeriod(IEnumerable<Row> rows, string dateLabel, string sdate, string edate)
    {
        bool inPeriod = false;
        foreach (Row row in rows)
        {
            string date = new string(row.Get(dateLabel).Where(char.IsDigit).ToArray());
            if (date != "")
            {
                date = date.Substring(0, Math.Min(8, date.Length));
                inPeriod = (sdate == "" || string.CompareOrdinal(date, sdate) >= 0) && (edate == "" || string.CompareOrdinal(date, edate) <= 0);
            }
            if (inPeriod) yield return row;
        }
    }

    // loadHTML takes a cell's text as it stands, removing only "&nbsp;", the text of an empty cell.
    static string Cell(string text) => text == "" ? "&nbsp;" : text;

    static void Write(HttpListenerContext context, string text)
    {
        byte[] body = EucKr.GetBytes(text);
        context.Response.ContentType = "text/html; charset=euc-kr";
        context.Response.ContentLength64 = body.Length;
        context.Response.OutputStream.Write(body, 0, body.Length);
    }

    static Dictionary<string, string> Query(string query)
    {
        var fields = new Dictionary<string, string>();
        foreach (string pair in query.TrimStart('?').Split('&'))
        {
            int eq = pair.IndexOf('=');
            if (eq > 0) fields[Uri.UnescapeDataString(pair.Substring(0, eq))] = Uri.UnescapeDataString(pair.Substring(eq + 1).Replace('+', ' '));
        }
        return fields;
    }

    static string Get(Dictionary<string, string> fields, string name) => fields.TryGetValue(name, out string v) ? v : "";

    class Row
    {
        public Dictionary<string, string> Values = new Dictionary<string, string>();
        public string Get(string label) => Values.TryGetValue(label, out string v) ? v : "";
    }

    /// <summary>The rows of the tab-separated file NAME.txt of the folder; none when there is no file.</summary>
    static List<Row> Read(string folder, string name)
    {
        var rows = new List<Row>();
        string file = Path.Combine(folder, name + ".txt");
        if (!File.Exists(file)) return rows;
        var lines = File.ReadAllLines(file, Encoding.UTF8).Where(l => l.Trim() != "").ToList();
        string[] labels = lines[0].Split('\t').Select(s => s.Trim()).ToArray();
        foreach (string line in lines.Skip(1))
        {
            string[] cells = line.Split('\t');
            var row = new Row();
            for (int i = 0; i < labels.Length; i++) row.Values[labels[i]] = i < cells.Length ? cells[i].Trim() : "";
            rows.Add(row);
        }
        return rows;
    }
}
