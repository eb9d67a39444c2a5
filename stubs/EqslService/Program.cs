// Stand-in for the eQSL web service (ADIF import) on this machine.
// Usage: mono EqslService.exe ACCOUNTS STORE [PORT]
//   ACCOUNTS  text file, one account a line: "user password" (user case-insensitive)
//   STORE     file the accepted records are appended to (ADIF text, one record a line)
//   PORT      port on 127.0.0.1, default 8088
// A GET carries the ADIF, URL-escaped, in the query parameter ADIFData: a header with
// EQSL_USER and EQSL_PSWD ending in <EOH>, then the records, each ending in <EOR>.
// The answer is "Result: N records added" or "Error: ...".
using System;
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Text;

namespace EqslService
{
    static class Program
    {
        static Dictionary<string, string> accounts = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
        static string storeFile;

        static int Main(string[] args)
        {
            if (args.Length < 2)
            {
                Console.Error.WriteLine("usage: EqslService.exe ACCOUNTS STORE [PORT]");
                return 2;
            }
            foreach (string line in File.ReadAllLines(args[0]))
            {
                string[] parts = line.Trim().Split(new[] { ' ', '\t' }, 2, StringSplitOptions.RemoveEmptyEntries);
                if (parts.Length == 2) accounts[parts[0]] = parts[1].Trim();
            }
            storeFile = args[1];
            int port = args.Length > 2 ? int.Parse(args[2]) : 8088;

            var listener = new HttpListener();
            listener.Prefixes.Add("http://127.0.0.1:" + port + "/");
            listener.Start();
            Console.WriteLine("eQSL stand-in listening on http://127.0.0.1:" + port + "/ with " + accounts.Count + " account(s)");
            while (true)
            {
                HttpListenerContext ctx = listener.GetContext();
                string answer;
                try { answer = Import(ctx.Request.QueryString["ADIFData"]); }
                catch (Exception ex) { answer = "Error: " + ex.Message; }
                Console.WriteLine(ctx.Request.HttpMethod + " " + ctx.Request.Url.AbsolutePath + " -> " + answer);
                byte[] body = Encoding.UTF8.GetBytes("<HTML><BODY>\r\n" + answer + "\r\n</BODY></HTML>\r\n");
                ctx.Response.ContentType = "text/html; charset=utf-8";
                ctx.Response.ContentLength64 = body.Length;
                ctx.Response.OutputStream.Write(body, 0, body.Length);
                ctx.Response.Close();
            }
        }

        static string Import(string adif)
        {
            if (string.IsNullOrEmpty(adif)) return "Error: no ADIFData in the request";
            int eoh = adif.IndexOf("<EOH>", StringComparison.OrdinalIgnoreCase);
            if (eoh < 0) return "Error: no <EOH> in the ADIF data";

            Dictionary<string, string> header = Fields(adif.Substring(0, eoh));
            string user, pswd, known;
            header.TryGetValue("EQSL_USER", out user);
            header.TryGetValue("EQSL_PSWD", out pswd);
            if (string.IsNullOrEmpty(user) || string.IsNullOrEmpty(pswd))
                return "Error: EQSL_USER and EQSL_PSWD are required";
            if (!accounts.TryGetValue(user, out known) || known != pswd)
                return "Error: No match on EQSL_USER/EQSL_PSWD for " + user;

            var records = new List<string>();
            string rest = adif.Substring(eoh + 5);
            while (rest.Trim().Length > 0)
            {
                int eor = rest.IndexOf("<EOR>", StringComparison.OrdinalIgnoreCase);
                string rec = eor < 0 ? rest : rest.Substring(0, eor + 5);
                rest = eor < 0 ? "" : rest.Substring(eor + 5);
                if (!Fields(rec).ContainsKey("CALL")) return "Error: a record has no CALL field";
                records.Add(rec.Trim().Replace("\r", "").Replace("\n", " "));
            }
            if (records.Count == 0) return "Error: no records in the ADIF data";
            File.AppendAllLines(storeFile, records);
            return "Result: " + records.Count + " records added";
        }

        // Reads <NAME:len>value and <NAME:len:type>value fields; tags without a length are passed over.
        static Dictionary<string, string> Fields(string text)
        {
            var fields = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
            int i = 0;
            while ((i = text.IndexOf('<', i)) >= 0)
            {
                int close = text.IndexOf('>', i);
                if (close < 0) break;
                string[] tag = text.Substring(i + 1, close - i - 1).Split(':');
                int len;
                if (tag.Length >= 2 && int.TryParse(tag[1], out len) && len >= 0 && close + 1 + len <= text.Length)
                {
                    fields[tag[0].Trim()] = text.Substring(close + 1, len);
                    i = close + 1 + len;
                }
                else i = close + 1;
            }
            return fields;
        }
    }
}
